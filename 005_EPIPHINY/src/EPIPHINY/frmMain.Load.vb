' Runs once when the main form loads. It picks how much of the data library to initialize from a
' global hide setting or the initial dialog's choice, then shows optional instant help, reports
' the selected project and dataset, detaches the second tab and resets the working directory.
' blnLoaded stays False throughout data loading and becomes True only if loading returns without
' throwing.
Imports System
Imports System.Data
Imports System.CodeDom
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Epiphiny.Util
Imports EPI.DBArrayManager


Namespace EPIPHINY
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnLoaded = False
        Call InsertMessageToMainWindow(g_objPublic.EPI_CLAIM, False)
        imgBackGround = Me.BackgroundImage
        Call TurnOffMainWindowBackgroundImage()
        Try

            If g_blnHideProjectInitilizeWindow = True Then
                'skip most the data library initilization
                Call modGroup.ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)
            Else
                'do entile data library initilization
                frmMyInitial.ShowDialog()
                ' An empty temporary project passes all four flags as False. A new project sets
                ' only the first flag. Any other choice sets all four, the same as the
                ' hidden-window path.
                If frmMyInitial.StartAsEmptyTempProject Then
                    Call modGroup.ExamDatasetAndLoadupData(False, False, False, False, GlobalCurrentDataTable, Me)
                ElseIf frmMyInitial.CreateNewProject Then
                    Call modGroup.ExamDatasetAndLoadupData(True, False, False, False, GlobalCurrentDataTable, Me)
                Else
                    Call modGroup.ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)
                End If
            End If

            blnLoaded = True

            Me.Cursor = Cursors.Default

            If Not g_objEpiphinyConfig.HideInstantHelp Then
                g_frmMyInstantHelp.MdiParent = Me
                g_frmMyInstantHelp.WindowState = FormWindowState.Normal
                g_frmMyInstantHelp.Show()
                g_frmMyInstantHelp.Focus()
                g_frmMyInstantHelp.TopMost = True
                g_frmMyInstantHelp.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive
            End If

            Call AssignFunctionNameToLableTag()
            Call InsertMessageToMainWindow(" -- Project " & MyProject.ProjectName & " is selected and current dataset is " & vbCrLf & MyProject.ProjectCurrentSelectedDB, False)

            ' Page 1 is kept in tabTaskHide before removal, so the page object stays referenced.
            ' This needs at least two pages, or the exception falls into the Catch.
            tabTaskHide = TabControl1.TabPages(1)
            TabControl1.TabPages.RemoveAt(1)
            Call ResetCurrentDirectory_AfterFileReturned(MyProject.DirectoryOfProjectRoot, True)

        Catch ex As Exception
            ' In VB.NET the Err object reflects the exception just caught, so its description and
            ' number describe ex.
            MessageBox.Show("Fatal error, please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Restores the cursor on the error path too.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


End Class
End Namespace
