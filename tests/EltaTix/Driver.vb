Imports System.Windows.Forms

''' <summary>
''' Test helper: when a test copies this assembly beside EltaTix.dll into a folder of its own and
''' starts it, it opens an EltaTix form the way the other parts do, with that folder as the
''' program folder, and presses its button. ELTATIX_DRIVER names the job.
''' </summary>
Public Module Driver
    Public Function Main() As Integer
        Select Case Environment.GetEnvironmentVariable("ELTATIX_DRIVER")
            Case "Download", "Download-SAMS"
                ' As modGroup of EPIPHINY does when a template is missing; the user may pick
                ' another item of the list (Download-SAMS: the SAMS database template).
                Dim frmDl As New EltaTix.frmDownload
                Dim objItem As New EltaTix.clsDownloadItem
                objItem.SetValuesByLocalPath(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Templates\Connection.xml", "")
                frmDl.UserSelectedDownloadItem = objItem
                frmDl.StatusMessage = "SQL Connection template (xml file) is missing, please download it from our web site."
                frmDl.Show()
                Application.DoEvents()
                Dim cboSource As ComboBox = CType(frmDl.Controls.Find("cboSource", True)(0), ComboBox)
                If Environment.GetEnvironmentVariable("ELTATIX_DRIVER") = "Download-SAMS" Then cboSource.SelectedIndex = cboSource.FindStringExact("SAMS Access Database template")
                CType(frmDl.Controls.Find("btnOK", True)(0), Button).PerformClick()
                Return If(frmDl.SuccessfullyDone, 0, 1)
            Case "ValidValueList"
                ' As the valid value list editor does: a field's values all go, then the last field.
                Dim objOps As New EltaTix.clsGeneralTemplateFileOperation
                Dim strFile As String = Environment.GetEnvironmentVariable("ELTATIX_FILE")
                If Not objOps.MergeValidValueListCollection(New ArrayList, False, strFile, "tData", "Unit") Then Return 1
                IO.File.Copy(strFile, strFile & ".merged")
                Return If(objOps.RemoveTableAndFieldFromValidValueListTemplateFile(strFile, "tData", "Medium", False), 0, 1)
        End Select
        Return 2
    End Function
End Module
