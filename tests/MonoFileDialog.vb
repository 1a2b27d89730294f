Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Mono's open and save dialogs list their folder on a worker thread, which then posts the list to
''' the dialog. A dialog answered or closed before that thread ends is gone when the list comes, and
''' the test host dies (an unhandled exception, or glibc's heap check). The tests' answerers wait for
''' the list first, as a user who sees it does.
''' </summary>
Friend Module MonoFileDialog

    ''' <summary>Waits until the file dialog behind this window, if it is one, has listed its folder.</summary>
    Friend Sub WaitForFolderList(ByVal objForm As Form)
        Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim objDialog As FileDialog = TryCast(objForm.GetType().GetField("owner", Flags)?.GetValue(objForm), FileDialog)
        If objDialog Is Nothing Then Return
        Dim objList As Object = GetType(FileDialog).GetField("vfs", Flags).GetValue(objDialog)
        CType(objList.GetType().GetField("worker", Flags).GetValue(objList), Threading.Thread)?.Join()
    End Sub

End Module
