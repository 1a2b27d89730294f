Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Mono's open and save dialogs list their folder on a worker thread, which then posts the list to
''' the dialog. A dialog answered or closed before that thread ends is gone when the list comes, and
''' the test host dies (an unhandled exception, or glibc's heap check). The tests' answerers wait for
''' the list first, as a user who sees it does.
''' </summary>
Friend Module MonoFileDialog

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Function DialogOf(ByVal objForm As Form) As FileDialog
        Return TryCast(objForm.GetType().GetField("owner", Flags)?.GetValue(objForm), FileDialog)
    End Function

    ''' <summary>Waits until the file dialog behind this window, if it is one, has listed its folder.</summary>
    Friend Sub WaitForFolderList(ByVal objForm As Form)
        Dim objDialog As FileDialog = DialogOf(objForm)
        If objDialog IsNot Nothing Then WaitForFolderList(objDialog)
    End Sub

    Private Sub WaitForFolderList(ByVal objDialog As FileDialog)
        Dim objList As Object = GetType(FileDialog).GetField("vfs", Flags).GetValue(objDialog)
        CType(objList.GetType().GetField("worker", Flags).GetValue(objList), Threading.Thread)?.Join()
    End Sub

    ''' <summary>Types strPath as the file name of the file dialog behind this window and presses
    ''' Open/Save; False when the window is no file dialog.</summary>
    Friend Function ChooseFile(ByVal objForm As Form, ByVal strPath As String) As Boolean
        Dim objDialog As FileDialog = DialogOf(objForm)
        If objDialog Is Nothing Then Return False
        ChooseFile(objDialog, strPath)
        Return True
    End Function

    Friend Sub ChooseFile(ByVal objDialog As FileDialog, ByVal strPath As String)
        WaitForFolderList(objDialog)
        CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(objDialog), ComboBox).Text = strPath
        CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(objDialog), Button).PerformClick()
    End Sub

End Module
