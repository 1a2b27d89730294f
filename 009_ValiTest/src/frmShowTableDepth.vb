Option Compare Text

Imports System.Data.OleDb
Imports EltaTix

''' <summary>
''' Reads the sample begin/end depth from the field SelectedField (for example "0-5", "5 to 10 ft"
''' or "3") of each record and shows them before they are written to SampBegDepth and
''' SampEndDepth. OK saves the rows, Cancel leaves the table as it was.
''' </summary>
Public Class frmShowTableDepth

    Public Property SelectedDataset() As clsEpiphinyDataset
    Public Property CurrentDatabasePath() As String
    Public Property InputDataTableName() As String
    Public Property aFiledNamesListFromDB() As ArrayList
    Public Property SelectedField() As String
    Public Property UpdatedChanges() As Boolean
    Public Property UpdatedRowsDescription() As String = ""

    ''' <summary>
    ''' The adapter and dataset are shared by Load and btnOK_Click. Load fills the rows and computes
    ''' the depths in memory, and only btnOK_Click writes them back through the same adapter.
    ''' </summary>
    Private cnnDb As OleDbConnection
    Private adpCurrentTable As New OleDbDataAdapter
    Private dstShowResult As New DataSet

    Private Sub frmShowTableDepth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            UpdatedChanges = False
            Dim strConn As String
            ' A dataset with a ConnectionTypeIndex of 0 or more supplies its own connection
            ' string. Otherwise the database file at CurrentDatabasePath is used.
            If SelectedDataset IsNot Nothing AndAlso SelectedDataset.ConnectionTypeIndex >= 0 Then
                strConn = SelectedDataset.ConnectionString
            Else
                ' This changes the path held by the global g_objDbConnString, not a copy.
                g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
                strConn = g_objDbConnString.ConnectionString
            End If
            Dim strID As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)
            Dim strBeg As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampBegDepth)
            Dim strEnd As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampEndDepth)
            ' OleDbCommandBuilder can generate the UPDATE that btnOK_Click relies on only if this
            ' selection returns a primary key or unique column.
            Dim strSQL As String = "SELECT [" & strID & "], [" & SelectedField & "], [" & strBeg & "], [" & strEnd & "] FROM [" & InputDataTableName & "] ORDER BY [" & strID & "]"

            cnnDb = New OleDbConnection(strConn)
            adpCurrentTable.SelectCommand = New OleDbCommand(strSQL, cnnDb)
            ' The builder is not kept in a variable, but it stays attached to adpCurrentTable and
            ' supplies its update command when Update runs.
            Dim cmdBuilder As New OleDbCommandBuilder(adpCurrentTable)
            dstShowResult.Clear()
            adpCurrentTable.Fill(dstShowResult, "CurrentTable")

            Dim intRows As Integer = 0
            For Each dr As DataRow In dstShowResult.Tables("CurrentTable").Rows
                Dim dblBeg, dblEnd As Double
                ' Rows with no value in the selected field are skipped and keep their stored
                ' depths.
                If IsDBNull(dr(SelectedField)) Then Continue For
                If ReadDepthRange(dr(SelectedField).ToString, dblBeg, dblEnd) Then
                    ' Writing the values marks the row as changed, which is what GetChanges counts
                    ' in btnOK_Click. Nothing reaches the database until OK is clicked.
                    dr(strBeg) = dblBeg
                    dr(strEnd) = dblEnd
                    intRows += 1
                End If
            Next
            ' The grid shows the computed depths, and edits made in the grid change the same rows,
            ' so they are saved with them.
            DataGridView1.DataSource = dstShowResult.Tables("CurrentTable").DefaultView
            lblMessage.Text = intRows & " of " & dstShowResult.Tables("CurrentTable").Rows.Count & " records have depth info in [" & SelectedField & "]."
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' "0-5" and "0 to 5 ft" give 0 and 5; a single number gives that number for both.
    ''' </summary>
    Private Function ReadDepthRange(ByVal strGiven As String, ByRef dblBeg As Double, ByRef dblEnd As Double) As Boolean
        ' The text is split at "-", "to" or "~", with any spaces around them and in any case. For
        ' example, "5 to 10 ft" gives "5" and "10 ft", and "0-5" gives "0" and "5".
        Dim astrParts() As String = System.Text.RegularExpressions.Regex.Split(Trim(strGiven), "\s*(?:-|to|~)\s*", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim strNumber1 As String = "", strNumber2 As String = ""
        ' If the first part yields no numeric value, the function returns False and the row is
        ' left unchanged.
        If astrParts.Length = 0 OrElse Not ExtractNumericalValueFromTextString(astrParts(0), strNumber1) OrElse Not IsNumeric(strNumber1) Then Return False
        ' A missing or non-numeric second part is not an error: the first number is used for both
        ' depths. For example, "3" gives 3 and 3.
        If astrParts.Length > 1 AndAlso ExtractNumericalValueFromTextString(astrParts(1), strNumber2) AndAlso IsNumeric(strNumber2) Then
            dblBeg = CDbl(strNumber1)
            dblEnd = CDbl(strNumber2)
        Else
            dblBeg = CDbl(strNumber1)
            dblEnd = dblBeg
        End If
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' GetChanges returns Nothing when no row was changed, which is why the count is
            ' checked before it is used.
            Dim dtChanges As DataTable = dstShowResult.Tables("CurrentTable").GetChanges()
            Dim intRows As Integer = 0
            If dtChanges IsNot Nothing Then intRows = dtChanges.Rows.Count
            If intRows > 0 Then
                adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
                ' The caller reads UpdatedChanges and UpdatedRowsDescription after the form
                ' closes. They stay False and "" when nothing changed or when the form is
                ' cancelled.
                UpdatedChanges = True
                UpdatedRowsDescription = intRows & " records of [" & InputDataTableName & "] got their sample begin/end depth from [" & SelectedField & "]"
            End If
            ' If Update fails, this line is skipped and the form stays open after the error
            ' message.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without Update discards the depths computed in memory.
        Me.Close()
    End Sub

End Class
