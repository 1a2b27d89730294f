' Two list boxes hold location groups: a working group and a validation source. Either can be
' loaded from an XML library file, and the source can also come from an Access database. Each box
' is filtered by a per-item matched flag, and the working list can be saved or exported. Loading
' goes through AskIfSave and an open-file dialog into the shared lists aLocationWorkingOn or
' aLocationSource. Loading a source then runs WhenWorkingOnGroupChanged, which marks matches
' before redrawing both lists from the All/Matched/Unmatched option buttons, whose captions show
' the counts. Option Compare Text makes plain = comparisons of strings in this file
' case-insensitive, and this applies to the reselection of list items.
Option Compare Text
Option Strict Off
Option Explicit On

Imports system.IO
Imports system.Text
Imports system.Xml
Imports System.Data.OleDb
Imports EltaTix.clsSolveNewVariable
Imports EltaTix.clsRegExp
Imports EltaTix.clsExpression

Partial Public Class frmLibraryLocation
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Rebuilds lstWorkingOn from aLocationWorkingOn. It shows all items, only matched ones (QAFlag
    ''' True) or only unmatched ones, depending on which option button is checked. The previous
    ''' selection is kept if the same text is still listed.
    ''' </summary>
    Private Sub ShowLocationsFromDB()
        Try
            Dim j As Integer
            Dim i As Integer
            Dim nItems As Integer
            Dim nMatched As Integer
            Dim nSelectedIndex As Integer
            Dim sSelectedItem As String

            nItems = aLocationWorkingOn.Count
            ' With an empty list the box is cleared and every count label shows zero.
            If nItems = 0 Then
                lstWorkingOn.Items.Clear()
                optShowAllL_DB.Text = " All (0)"
                optShowML_DB.Text = " Matched (0)"
                optShowUML_DB.Text = " Unmatched (0)"
                Exit Sub
            End If
            ' Layout is suspended while the items are cleared and re-added; the Finally block
            ' resumes it, including when an exception is caught.
            Me.SuspendLayout()

            nSelectedIndex = -1
            sSelectedItem = ""
            ' Items.Clear loses the selection, so the selected item's display text is saved first
            ' and used to find it again afterwards.
            If lstWorkingOn.SelectedIndex <> -1 Then
                sSelectedItem = lstWorkingOn.Items.Item(lstWorkingOn.SelectedIndex).ToString
            End If
            lstWorkingOn.Items.Clear()

            ' Matched items are counted in each branch, even where they are not added, so the
            ' captions describe the whole list rather than the filtered view.
            nMatched = 0
            ' Each mode sets its own text colour: black for all, blue for matched, red for
            ' unmatched.
            If optShowAllL_DB.Checked Then
                lstWorkingOn.ForeColor = Color.Black
                For i = 0 To nItems - 1
                    If aLocationWorkingOn.Item(i).QAFlag = True Then
                        nMatched = nMatched + 1
                    End If
                    lstWorkingOn.Items.Add(aLocationWorkingOn.Item(i))
                Next i
            ElseIf optShowML_DB.Checked Then
                lstWorkingOn.ForeColor = Color.Blue
                For i = 0 To nItems - 1
                    If aLocationWorkingOn.Item(i).QAFlag = True Then
                        nMatched = nMatched + 1
                        lstWorkingOn.Items.Add(aLocationWorkingOn.Item(i))
                    End If
                Next i

            ElseIf optShowUML_DB.Checked Then
                lstWorkingOn.ForeColor = Color.Red
                For i = 0 To nItems - 1
                    If aLocationWorkingOn.Item(i).QAFlag = True Then
                        nMatched = nMatched + 1
                    Else
                        lstWorkingOn.Items.Add(aLocationWorkingOn.Item(i))
                    End If
                Next i

            End If

            ' Example: 10 locations of which 4 have QAFlag True give "All (10)", "Matched (4)" and
            ' "Unmatched (6)", whichever button is checked.
            optShowAllL_DB.Text = " All (" & CStr(nItems) & ")"
            optShowML_DB.Text = " Matched (" & CStr(nMatched) & ")"
            optShowUML_DB.Text = " Unmatched (" & CStr(nItems - nMatched) & ")"

            ' Reselection compares display text with =, which Option Compare Text makes
            ' case-insensitive. The first match wins. If the item was filtered out, nSelectedIndex
            ' stays -1 and nothing is selected.
            If Len(sSelectedItem) <> 0 Then
                For j = 0 To lstWorkingOn.Items.Count - 1
                    If sSelectedItem = lstWorkingOn.Items.Item(j).ToString Then
                        nSelectedIndex = j
                        Exit For
                    End If
                Next j
            End If
            lstWorkingOn.SelectedIndex = nSelectedIndex
        Catch ex As Exception
            ' Errors are reported through the VB Err object, which carries the description and
            ' number of the caught exception.
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Works like ShowLocationsFromDB but for the validation source: it reads aLocationSource,
    ''' fills lstSource and updates the _Lib option captions. A change to one routine usually needs
    ''' the same change in the other.
    ''' </summary>
    Private Sub ShowLocationsFromLib()
        Try
            Dim j As Integer
            Dim i As Integer
            Dim nItems As Integer
            Dim nMatched As Integer
            Dim nSelectedIndex As Integer
            Dim sSelectedItem As String

            nItems = aLocationSource.Count
            If nItems = 0 Then
                lstSource.Items.Clear()
                optShowAllL_Lib.Text = " All (0)"
                optShowML_Lib.Text = " Matched (0)"
                optShowUML_Lib.Text = " Unmatched (0)"
                Exit Sub
            End If
            Me.SuspendLayout()

            nSelectedIndex = -1
            sSelectedItem = ""
            If lstSource.SelectedIndex <> -1 Then
                sSelectedItem = lstSource.Items.Item(lstSource.SelectedIndex).ToString
            End If
            lstSource.Items.Clear()

            nMatched = 0
            If optShowAllL_Lib.Checked Then
                lstSource.ForeColor = Color.Black
                For i = 0 To nItems - 1
                    If aLocationSource.Item(i).QAFlag = True Then
                        nMatched = nMatched + 1
                    End If
                    lstSource.Items.Add(aLocationSource.Item(i))
                Next i
            ElseIf optShowML_Lib.Checked Then
                lstSource.ForeColor = Color.Blue
                For i = 0 To nItems - 1
                    If aLocationSource.Item(i).QAFlag = True Then
                        nMatched = nMatched + 1
                        lstSource.Items.Add(aLocationSource.Item(i))
                    End If
                Next i

            ElseIf optShowUML_Lib.Checked Then
                lstSource.ForeColor = Color.Red
                For i = 0 To nItems - 1
                    If aLocationSource.Item(i).QAFlag = True Then
                        nMatched = nMatched + 1
                    Else
                        lstSource.Items.Add(aLocationSource.Item(i))
                    End If
                Next i

            End If

            optShowAllL_Lib.Text = " All (" & CStr(nItems) & ")"
            optShowML_Lib.Text = " Matched (" & CStr(nMatched) & ")"
            optShowUML_Lib.Text = " Unmatched (" & CStr(nItems - nMatched) & ")"

            If Len(sSelectedItem) <> 0 Then
                For j = 0 To lstSource.Items.Count - 1
                    If sSelectedItem = lstSource.Items.Item(j).ToString Then
                        nSelectedIndex = j
                        Exit For
                    End If
                Next j
            End If
            lstSource.SelectedIndex = nSelectedIndex
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try

    End Sub


    ''' <summary>
    ''' Toggling the compare check box reruns matching and redraws both lists.
    ''' </summary>
    Private Sub chkCompare_L_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompare_L.CheckedChanged
        WhenWorkingOnGroupChanged()

    End Sub

    ''' <summary>
    ''' MarkMatchedLocation runs before the two display routines, which filter and count by QAFlag,
    ''' so the lists show whatever flags it leaves. An error is shown in a message box and the
    ''' remaining steps are skipped.
    ''' </summary>
    Private Sub WhenWorkingOnGroupChanged()
        Try
            Call MarkMatchedLocation()
            Call ShowLocationsFromDB()
            Call ShowLocationsFromLib()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub



    ''' <summary>
    ''' Loads an XML library file into aLocationWorkingOn. AskIfSave returning False cancels before
    ''' the dialog opens, and a cancelled dialog or a file that no longer exists returns silently.
    ''' </summary>
    Private Sub cmnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpen.Click
        Dim LocationGroupOperation As EltaTix.clsGroupOperation
        Try
            If Me.AskIfSave = False Then
                Exit Sub
            End If


            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Library"
                .Filter = "Library file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not File.Exists(OpenFileDialog1.FileName) Then
                    Exit Sub
                End If
                Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                LocationGroupOperation = New EltaTix.clsGroupOperation
                ' On a failed read the handler stops before touching the list box or
                ' WorkingOnGroupPath, so the previous path stays recorded.
                If LocationGroupOperation.ReadLocationGroupAndPopulateArrayList(OpenFileDialog1.FileName, aLocationWorkingOn) = False Then
                    MessageBox.Show("Could not open the Library file" & vbNewLine & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' After a successful read the path is recorded and the first tab is shown.
                ' WorkingOnGroupHasBeenChanged is reset so the freshly loaded group does not count
                ' as having unsaved changes.
                PopulateWorkingOnListBox()
                WorkingOnGroupPath = OpenFileDialog1.FileName
                InsertMessage("Selected Library file path: " & WorkingOnGroupPath, False)
                TabControl1.SelectedIndex = 0
                WorkingOnGroupHasBeenChanged = False


            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation first; answering No returns without calling SaveWorkingOnGroup.
    ''' </summary>
    Private Sub cmnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSave.Click
        Try
            Dim MResult As Windows.Forms.DialogResult
            MResult = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If MResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Call SaveWorkingOnGroup()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Both save-as menu items share SaveCurrentGroupAs.
    ''' </summary>
    Private Sub cmnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveAs.Click
        Call SaveCurrentGroupAs()
    End Sub

    Private Sub cmnuSaveAsNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveAsNewGroup.Click
        Call SaveCurrentGroupAs()
    End Sub

    ''' <summary>
    ''' Writes the items currently visible in lstWorkingOn to a new XML file, so the saved group
    ''' follows the active filter: with Matched checked, only matched locations are written.
    ''' </summary>
    Private Sub SaveCurrentGroupAs()
        Try
            Dim sFilters As String
            sFilters = ""
            Dim sMessage As String
            sMessage = ""
            ' The dialog title names the active filter; if no option is checked it stays empty.
            If optShowML_DB.Checked Then
                sFilters = "Save matched Location as a new Location Group"
            End If
            If optShowAllL_DB.Checked Then
                sFilters = "Save all Location as a new Location Group"
            End If
            If optShowUML_DB.Checked Then
                sFilters = "Save unmatched Location as a new Location Group"
            End If


            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = sFilters
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            ' A cancelled dialog ends the routine without writing anything.
            If Not SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            End If


            Dim sSaveFile As String
            Dim aValueLabel As ArrayList
            Dim j As Integer
            sSaveFile = SaveFileDialog1.FileName
            aValueLabel = New ArrayList
            aValueLabel.Clear()
            ' Items are copied from the list box rather than from aLocationWorkingOn, which is
            ' what makes the filter apply to the saved file.
            For j = 0 To Me.lstWorkingOn.Items.Count - 1
                aValueLabel.Add(Me.lstWorkingOn.Items.Item(j))
            Next j
            ' Only a True result from SaveLocationGroupSingle logs the new path; a False result
            ' logs nothing here.
            If SaveLocationGroupSingle(aValueLabel, True, sSaveFile) = True Then
                InsertMessage("Location Group saved as :" & sSaveFile, False)
            End If


        Catch ex As Exception
            MessageBox.Show("Could not save the Location Group " & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub mnuShapefile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShapefile.Click
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads an XML file as the validation source into aLocationSource, switching to the second tab
    ''' first. It then reruns matching so both lists reflect the new source.
    ''' </summary>
    Private Sub mnuReadFromLibrary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReadFromLibrary.Click
        Dim LocationGroupOperation As EltaTix.clsGroupOperation

        Try
            If Me.AskIfSave = False Then
                Exit Sub
            End If


            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open another group"
                .Filter = "Library file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not File.Exists(OpenFileDialog1.FileName) Then
                    Exit Sub
                End If

                Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                TabControl1.SelectedIndex = 1
                LocationGroupOperation = New EltaTix.clsGroupOperation
                If LocationGroupOperation.ReadLocationGroupAndPopulateArrayList(OpenFileDialog1.FileName, aLocationSource) = True Then
                    PopulateOtherSourceListBox()
                    CurrentExternalSourcePath = OpenFileDialog1.FileName
                    Call InsertMessage("Validation file path: " & CurrentExternalSourcePath, False)
                    Call WhenWorkingOnGroupChanged()
                Else
                    MessageBox.Show("Could not open the Validation file" & vbNewLine & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' A failure is both shown and logged; the log call passes True here, while
                    ' each success message in this file passes False.
                    Call InsertMessage("Could not open the Validation file: " & OpenFileDialog1.FileName, True)
                    Exit Sub
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Same flow as mnuReadFromLibrary, but the source comes from an Access database through
    ''' OpenFromAccessTable, which fills aLocationSource and lstSource itself.
    ''' </summary>
    Private Sub mnuReadFromTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReadFromTable.Click
        Try

            If Me.AskIfSave = False Then
                Exit Sub
            End If

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Library from Access Table"
                .Filter = "Access Database (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not File.Exists(OpenFileDialog1.FileName) Then
                    Exit Sub
                End If

                Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                TabControl1.SelectedIndex = 1

                If OpenFromAccessTable(OpenFileDialog1.FileName) = True Then
                    CurrentExternalSourcePath = OpenFileDialog1.FileName
                    Call InsertMessage("Validation file (from Access database) path: " & CurrentExternalSourcePath, False)
                    Call WhenWorkingOnGroupChanged()

                Else
                    MessageBox.Show("Could not open the Validation file " & vbNewLine & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call InsertMessage("Could not open the Validation file " & OpenFileDialog1.FileName, True)
                    Exit Sub
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both export menu items route to ExportToAccessTable.
    ''' </summary>
    Private Sub cmnuExportToAccess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportToAccess.Click
        Call ExportToAccessTable()
    End Sub

    Private Sub mnuExportToTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportToTable.Click
        Call ExportToAccessTable()
    End Sub

    ''' <summary>
    ''' Reads tblLocation and the location rows of tblAlias from the given Access file into
    ''' aLocationSource and lstSource. Returns False on an empty location table or on any exception,
    ''' True otherwise.
    ''' </summary>
    Private Function OpenFromAccessTable(ByVal strGivenDBpath As String) As Boolean
        ' The shared connection object is pointed at the chosen file before its ConnectionString
        ' is read; the path stays set on that object after this call.
        g_objDbConnString.ConnectionFilePath = strGivenDBpath


        Dim IProvider As String = g_objDbConnString.ConnectionString
        Dim cn As New System.Data.OleDb.OleDbConnection(IProvider)
        Dim cmdBuilder As New OleDbCommandBuilder
        Dim cmdBuilderAlt As New OleDbCommandBuilder

        Dim da As New OleDbDataAdapter
        Dim daAlt As New OleDbDataAdapter
        Dim dsLocation As New DataSet
        Dim dsLocationAlt As New DataSet

        Dim nItem As Integer
        Dim nItem_K As Integer


        Try
            Dim SQL As String
            Dim SQL_Alt As String

            ' Both queries sort by name, and the alias matching below depends on this order.
            SQL = "SELECT * FROM tblLocation ORDER BY tblLocation.LocationName"
            SQL_Alt = "SELECT * FROM tblAlias Where (tblAlias.AliasType = 'Location') ORDER BY tblAlias.StandardName, tblAlias.OtherName "
            da.SelectCommand = New OleDbCommand(SQL, cn)
            daAlt.SelectCommand = New OleDbCommand(SQL_Alt, cn)
            cmdBuilder = New OleDbCommandBuilder(da)
            cmdBuilderAlt = New OleDbCommandBuilder(daAlt)

            dsLocation.Clear()
            dsLocationAlt.Clear()

            ' Fill opens and closes the connection itself when it is closed, so cn is never opened
            ' explicitly.
            da.Fill(dsLocation, "Location")
            daAlt.Fill(dsLocationAlt, "LocationAlias")

            ' This check comes before the existing source is cleared, so an empty table leaves the
            ' previous aLocationSource and lstSource as they were.
            If dsLocation.Tables("Location").Rows.Count = 0 Then
                MessageBox.Show("Could not read needed Library item from Access table as the table is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim drLocation As DataRow
            Dim drLocationAlt As DataRow
            Dim sFindWhat As String
            Dim sReplacement As String
            Dim newLocation As EltaTix.clsLocation

            aLocationSource.Clear()
            lstSource.Items.Clear()

            For nItem = 0 To dsLocation.Tables("Location").Rows.Count - 1
                newLocation = New EltaTix.clsLocation
                drLocation = dsLocation.Tables("Location").Rows.Item(nItem)

                ' Rows with a null LocationName are skipped entirely; other null columns leave the
                ' new clsLocation's properties at their defaults.
                If drLocation.Item("LocationName") IsNot DBNull.Value Then
                    newLocation.LocationName = drLocation.Item("LocationName")

                    If drLocation.Item("LocationCoordinatesName") IsNot DBNull.Value Then
                        newLocation.LocationCoordinatesName = drLocation.Item("LocationCoordinatesName")
                    End If
                    If drLocation.Item("LocationDescription") IsNot DBNull.Value Then
                        newLocation.LocationDescription = drLocation.Item("LocationDescription")
                    End If
                    If drLocation.Item("LocationEast") IsNot DBNull.Value Then
                        newLocation.LocationEast = drLocation.Item("LocationEast")
                    End If
                    If drLocation.Item("LocationNorth") IsNot DBNull.Value Then
                        newLocation.LocationNorth = drLocation.Item("LocationNorth")
                    End If

                    aLocationSource.Add(newLocation)
                End If
            Next nItem

            ' Each alias row is attached to the first location whose name equals its StandardName,
            ' ignoring case. Because both sets are sorted by name, the search resumes at nItem_K,
            ' the last matched index, rather than at the start.
            If dsLocationAlt.Tables("LocationAlias").Rows.Count <> 0 Then
                nItem_K = 0
                For nItem = 0 To dsLocationAlt.Tables("LocationAlias").Rows.Count - 1
                    drLocationAlt = dsLocationAlt.Tables("LocationAlias").Rows.Item(nItem)
                    ' The query already restricts AliasType to 'Location'; this check repeats it
                    ' with an upper-case comparison.
                    If drLocationAlt.Item("AliasType").ToString.ToUpper = "Location".ToUpper Then
                        sReplacement = drLocationAlt.Item("StandardName") 'Current name
                        sFindWhat = drLocationAlt.Item("OtherName") 'aliasname
                        Dim j As Integer
                        ' Example: locations A, B, C and aliases (A,a1), (A,a2), (C,c1). The first
                        ' two searches start at 0 and stop at A. The third starts at 0 and stops
                        ' at C, setting nItem_K to 2. An alias whose StandardName matches no
                        ' location is dropped and nItem_K stays unchanged.
                        For j = nItem_K To aLocationSource.Count - 1
                            If sReplacement.ToUpper = aLocationSource.Item(j).LocationName.ToString.ToUpper Then
                                nItem_K = j 'to speed up
                                aLocationSource.Item(j).AddAliasLocationName(sFindWhat)
                                Exit For
                            End If
                        Next j
                    End If
                Next nItem
            End If

            ' The list box is filled only after the aliases are attached, so each listed item
            ' already holds its alias names.
            For nItem = 0 To aLocationSource.Count - 1
                lstSource.Items.Add(aLocationSource.Item(nItem))
            Next nItem

            ' The logged total counts only rows with a non-null LocationName, which can be fewer
            ' than the table's rows.
            Call InsertMessage("Total Validation items: " & CStr(lstSource.Items.Count), False)
            Return True
        Catch ex As Exception
            MessageBox.Show("Could not import library from Access table" & vbNewLine & Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


End Class
