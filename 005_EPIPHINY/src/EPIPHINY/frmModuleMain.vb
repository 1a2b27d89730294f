' Presents a menu window whose combo boxes lead the user to data entry, query, QA/QC and import
' dialogs. On load, three helpers fill the combo boxes. The item order in the data QA list fixes
' the indexes that the Go button's handler tests. The Go handler opens one modal dialog per
' selection. For the QA/QC checks it first builds a dataset from the current project and gives the
' checker either the Access database path or that dataset. Closing is intercepted so the same
' instance stays alive, and MyStatus records that it is loaded but hidden.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EltaTix
Imports System.ComponentModel


Namespace EPIPHINY
Public Class frmModuleMain

    ''' <summary>
    ''' Window state read and written through MyStatus; the closing handler sets it to
    ''' LoadedandHide.
    ''' </summary>
    Dim m_stauts As clsWindowsStatus.WindowsStatus
    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal Value As clsWindowsStatus.WindowsStatus)
            m_stauts = Value
        End Set
    End Property


    ''' <summary>
    ''' Fills all three combo boxes before the user can act; an exception in one helper stops the
    ''' helpers after it from running.
    ''' </summary>
    Private Sub frmModuleMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call ModDataQA()
            Call ModStat()
            Call ModUser()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmModuleMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Cancelling the close keeps the instance and its filled lists alive, so both Exit and
            ' the window's close box only hide the form.
            e.Cancel = True
            Me.Hide()
            Me.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide
            SetMainFormBackgroundImage()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Close raises Closing, which cancels and hides, so this does not dispose the form.
        Close()
    End Sub


    Private Sub btnGoDataQA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGoDataQA.Click
        Try
            Dim epidataset As clsEpiphinyDataset
            ' The Finally block restores the default cursor on every exit path, including the
            ' early Exit Sub returns.
            Me.Cursor = Cursors.WaitCursor

            ' Index 0 is the "Internal Templates" header item, so selecting it, or having no
            ' selection, does nothing.
            If cboDataQA.SelectedIndex = -1 Then Exit Sub
            If cboDataQA.SelectedIndex = 0 Then Exit Sub


            ' Indexes 1 to 3 open their dialogs without building a dataset.
            If cboDataQA.SelectedIndex = 1 Then
                Dim form As New frmGemsGeology
                form.ShowDialog()
                Exit Sub
            ElseIf cboDataQA.SelectedIndex = 2 Then
                Dim form As New frmGemsLithologyQuery
                form.ShowDialog()
                Exit Sub
            ElseIf cboDataQA.SelectedIndex = 3 Then
                Dim form As New frmGemsAddNewLocation
                form.ShowDialog()
                Exit Sub
            Else
                ' Reached for every index of 4 or more; the dataset is initialized from MyProject.
                epidataset = New clsEpiphinyDataset
                modGeneralDatabase.InitializeEpiDatasetByEpiProject(epidataset, MyProject)
            End If
            ' For example, choosing "QA/QC Well Information" (index 4) opens the checker on table
            ' tWell keyed by SiteID.
            If cboDataQA.SelectedIndex = 4 Then
                Dim form As New frmGenericDataChecker
                ' An Access project gives the checker the database path; any other database type
                ' gives it the dataset built above.
                If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                    form.CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                Else
                    form.SelectedDataset = epidataset
                End If
                form.InputDataTableName = "tWell"
                form.FieldAsPrimaryKey = "SiteID"
                form.MemoToSave = ""
                form.ShowDialog()
                Exit Sub
            ElseIf cboDataQA.SelectedIndex = 5 Then
                Dim form As New frmGenericDataChecker
                If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                    form.CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                Else
                    form.SelectedDataset = epidataset
                End If
                form.InputDataTableName = gTLOCATION
                form.FieldAsPrimaryKey = astrReservedFieldTranslated_tblLocation(1)
                form.MemoToSave = ""
                form.ShowDialog()
                Exit Sub
            ElseIf cboDataQA.SelectedIndex = 6 Then
                Dim form As New frmGenericDataChecker
                If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                    form.CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                Else
                    form.SelectedDataset = epidataset
                End If
                form.InputDataTableName = gTLAYER
                form.InputDataTableName = "tBoringLog"
                form.FieldAsPrimaryKey = astrReservedFieldTranslated_tblLayer(1)
                form.MemoToSave = ""
                form.ShowDialog()
                Exit Sub
            ElseIf cboDataQA.SelectedIndex = 7 Then
                Dim form As New frmImportFromExcel_GEMS
                form.ShowDialog()
                Exit Sub
            End If
        Catch ex As Exception
            ' Reports through the Err object, which reflects the caught exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStat.Click


    End Sub

    Private Sub btnOthers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOthers.Click


    End Sub

    ''' <summary>
    ''' Item positions must stay aligned with the index tests in btnGoDataQA_Click; inserting an
    ''' item shifts every later action by one.
    ''' </summary>
    Private Sub ModDataQA()
        cboDataQA.Items.Add("Internal Templates")
        cboDataQA.Items.Add("Boring Log Entry Form")
        cboDataQA.Items.Add("Lithology Query")
        cboDataQA.Items.Add("Add a New Sample Location")
        cboDataQA.Items.Add("QA/QC Well Information")
        cboDataQA.Items.Add("QA/QC Sample Location Information")
        cboDataQA.Items.Add("QA/QC Boring Log Information")
        cboDataQA.Items.Add("Import From Excel Template File")


        ' Preselects "Boring Log Entry Form" rather than the header item.
        cboDataQA.SelectedIndex = 1
    End Sub
    Private Sub ModStat()
        cboStat.Items.Add("Metadata of dataset")
        cboStat.Items.Add("Resample tables")
        cboStat.Items.Add("Outlier filter")

        cboStat.SelectedIndex = 0
    End Sub

    Private Sub ModUser()
        cboUser.Items.Add("Add Company's Logo")

        cboUser.SelectedIndex = 0
    End Sub


End Class
End Namespace
