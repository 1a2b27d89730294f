' Lists the selectable items inside one input file and keeps a selected flag for each. For Excel
' workbooks the items are worksheet names, for Access databases they are table names, and for CSV
' or TXT files the single item is the file itself. PopulateAllItemInfo checks that the file
' exists, then dispatches on the extension. The Excel and Access branches set the shared
' g_objDbConnString to this file, open an OleDb connection and read the schema list of tables.
' Results go into m_struFileItems, which InputItems, InputTotalItemNumber and SetItemSelected
' read, so PopulateAllItemInfo must run first. Option Compare Text makes the string comparisons
' and InStr calls case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports EltaTix
Imports System.IO

Public Class clsValiTestInput

    Private m_strFilePath As String = ""

    Private m_blnFileValid As Boolean

    ''' <summary>
    ''' Stays Nothing until PopulateAllItemInfo succeeds on a supported file; InputTotalItemNumber
    ''' reports Nothing as zero.
    ''' </summary>
    Private m_struFileItems() As InputItem


    Private m_intTotalItemNumber As Integer = 0

    Public Sub New()

    End Sub

    Public Property InputFilePath() As String
        Get
            Return m_strFilePath
        End Get
        Set(ByVal value As String)
            m_strFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' Checks the disk on every read, so the answer changes if the file is created, moved or
    ''' deleted after the path is set. An empty path returns False without a disk check.
    ''' </summary>
    Public ReadOnly Property InputFileValid() As Boolean
        Get
            If Len(m_strFilePath) = 0 Then
                Return False
            Else
                If System.IO.File.Exists(m_strFilePath) = True Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
    End Property


    Public ReadOnly Property InputFileName() As String
        Get
            If InputFileValid = True Then
                Return System.IO.Path.GetFileName(m_strFilePath)
            Else
                Return ""
            End If
        End Get
    End Property


    ''' <summary>
    ''' Includes the leading dot; for example, "C:\in\Book.XLSX" gives ".XLSX". Returns "" whenever
    ''' the file does not exist.
    ''' </summary>
    Public ReadOnly Property InputFileFormat() As String
        Get
            If InputFileValid = True Then
                Return System.IO.Path.GetExtension(m_strFilePath)
            Else
                Return ""
            End If
        End Get
    End Property


    ''' <summary>
    ''' UBound is the last index, so adding 1 gives the count. An array trimmed to zero length has
    ''' UBound -1 and yields 0.
    ''' </summary>
    Public ReadOnly Property InputTotalItemNumber() As Integer
        Get
            If m_struFileItems Is Nothing Then
                Return 0
            Else
                Return UBound(m_struFileItems) + 1
            End If
        End Get
    End Property


    ''' <summary>
    ''' Returns the array reference itself, so callers can change elements through it. The reference
    ''' is Nothing before population.
    ''' </summary>
    Public ReadOnly Property InputItems() As InputItem()
        Get
            Return m_struFileItems
        End Get
    End Property


    Public Structure InputItem
        Public ItemName As String
        Public ItemSelected As Boolean
    End Structure

    Public Overrides Function ToString() As String
        If Len(m_strFilePath) = 0 Then
            Return ""
        Else
            Return m_strFilePath
        End If
    End Function


    ''' <summary>
    ''' This function is used to populate InputItem Info into the m_struFileItems.
    ''' </summary>
    Public Function PopulateAllItemInfo() As Boolean

        Try
            ' Nothing is listed for a missing file, and any earlier items are kept.
            If Me.InputFileValid = False Then
                Return False
            End If

            ' The extensions are compared upper-cased, so ".XLS", ".xls" and ".Xls" all take the
            ' Excel route.
            If Me.InputFileFormat.ToUpper = ".xls".ToUpper _
            OrElse Me.InputFileFormat.ToUpper = ".xlsx".ToUpper Then
                Return PopulateAllItemInfoFromExcel()
            ElseIf Me.InputFileFormat.ToUpper = ".mdb".ToUpper _
            OrElse Me.InputFileFormat.ToUpper = ".mde".ToUpper _
            OrElse Me.InputFileFormat.ToUpper = ".accdb".ToUpper Then
                Return PopulateAllItemInfoFromAccess()
            ElseIf Me.InputFileFormat.ToUpper = ".csv".ToUpper OrElse Me.InputFileFormat.ToUpper = ".txt".ToUpper Then
                Dim strShouldBe As String = ""
                ' Only the file name without its extension is checked by NameChecking. A False
                ' result rejects the file before m_struFileItems is touched.
                If NameChecking(System.IO.Path.GetFileNameWithoutExtension(Me.InputFileName), True, strShouldBe) = False Then
                    Return False
                End If
                ' A text file has just one item, its full file name with extension, for example
                ' "data.csv".
                ReDim m_struFileItems(0)
                m_struFileItems(0).ItemName = Me.InputFileName
                m_struFileItems(0).ItemSelected = False
                Return True
            Else
                ' Any other extension is unsupported and leaves the current items unchanged.
                Return False
            End If
        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception, so the message
            ' box shows its text.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' This function is used to populate InputItem Info into the m_struFileItems.
    ''' </summary>
    Private Function PopulateAllItemInfoFromExcel() As Boolean

        Dim strPath As String = Me.InputFilePath 'as for Excel, please use filename to setup the connection string
        ' The shared connection-string object must point at this file before ConnectionString is
        ' read on the next lines. It stays pointed at this file afterwards.
        g_objDbConnString.ConnectionFilePath = strPath
        Dim objDbConnection As OleDbConnection
        ' The base connection string is extended with Excel-specific extended properties before
        ' opening.
        Dim strConn As String = g_objDbConnString.ConnectionString & g_objDbConnString.SetupExcelExtendedProperties(True, False, False)
        objDbConnection = New OleDbConnection(strConn)
        Try
            objDbConnection.Open()
            ' The fourth restriction filters on TABLE_TYPE, so only entries of type "TABLE" are
            ' returned.
            Dim dtTable As DataTable = objDbConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                New Object() {Nothing, Nothing, Nothing, "TABLE"})
            If dtTable Is Nothing Then
                Return False
            Else
                If dtTable.Rows.Count = 0 Then
                    Return False
                Else
                    ' Sized for every schema row. The loop may skip rows, so the array is trimmed
                    ' afterwards to the number actually kept.
                    ReDim m_struFileItems(dtTable.Rows.Count - 1)
                    Dim strTemp As String
                    Dim i As Integer
                    Dim intCount As Integer = 0
                    For i = 0 To dtTable.Rows.Count - 1

                        strTemp = dtTable.Rows(i)("TABLE_NAME").ToString

                        ' Keeps names ending in "$", or with "$" just before a closing quote. For
                        ' example, "Sheet1$" and "'My Sheet$'" pass, while "MyRange" is skipped.
                        If strTemp.EndsWith("$") OrElse (Len(strTemp) >= 2 AndAlso Mid(strTemp, Len(strTemp) - 1, 1) = "$") Then
                            ' Names containing "$Print_" are excluded even when they pass the test
                            ' above.
                            If InStr(strTemp, "$Print_") = 0 Then

                                ' Only the "$" that closes the sheet name is removed. For example,
                                ' "'My Sheet$'" becomes "'My Sheet'", and then "My Sheet" once the
                                ' quotes below are stripped.
                                If strTemp.EndsWith("$") Then
                                    strTemp = strTemp.Remove(strTemp.Length - 1)
                                Else
                                    strTemp = strTemp.Remove(strTemp.Length - 2, 1)
                                End If

                                If InStr(strTemp, "'") = 1 Then
                                    strTemp = Mid(strTemp, 2)
                                End If

                                If Mid(strTemp, Len(strTemp), 1) = "'" Then
                                    strTemp = Mid(strTemp, 1, Len(strTemp) - 1)
                                End If
                                ' A name of 31 or more characters stops the whole scan and returns
                                ' False, so 30 characters is the longest accepted.
                                If Len(strTemp) >= 31 Then
                                    MessageBox.Show("Your worksheet name " & strTemp & " is too long, the maximum length is 30." & vbCrLf & _
                                    "Please rename it and try again.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return False
                                End If

                                ' InStr gives a position, and any nonzero position counts as True.
                                ' After the warning, doubled quotes are collapsed; for example,
                                ' "'Bob''s$'" becomes "Bob''s" and then "Bob's".
                                If InStr(strTemp, "'") Then
                                    MessageBox.Show("Your worksheet name " & strTemp & " contains symbol of ' " & vbCrLf & _
                                    "Please remove it, it may cause error.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    strTemp = strTemp.Replace("''", "'")
                                End If

                                ' A double quote only produces a warning. The name is still kept
                                ' as is.
                                If InStr(strTemp, """") Then
                                    MessageBox.Show("Your worksheet name " & strTemp & " contains symbol of """ & vbCrLf & _
                                    "Please remove it, otherwise it will cause error later.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If

                                m_struFileItems(intCount).ItemName = strTemp
                                m_struFileItems(intCount).ItemSelected = False
                                intCount = intCount + 1
                            End If
                        End If
                    Next

                    ' If no row qualified, intCount is 0. ReDim to -1 then leaves a zero-length
                    ' array, so the call returns True while InputTotalItemNumber gives 0.
                    ReDim Preserve m_struFileItems(intCount - 1)
                    Return True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to open the Excel file." & vbCrLf & Me.InputFilePath & vbCrLf & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            ' The empty first branch covers a connection that is Nothing. Only an open connection
            ' is closed.
            If objDbConnection Is Nothing Then
            ElseIf objDbConnection.State = ConnectionState.Open Then
                objDbConnection.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' This function is used to populate InputItem Info into the m_struFileItems.
    ''' </summary>
    Private Function PopulateAllItemInfoFromAccess() As Boolean
        Dim strPath As String = Me.InputFilePath
        g_objDbConnString.ConnectionFilePath = strPath
        Dim objDbConnection As OleDbConnection
        ' Unlike the Excel route, the connection string is used without extended properties.
        Dim strConn As String = g_objDbConnString.ConnectionString
        objDbConnection = New OleDbConnection(strConn)

        ' Open runs outside this Try. If it fails, the exception reaches the Catch in
        ' PopulateAllItemInfo, which shows Err.Description rather than the message below.
        objDbConnection.Open()
        Try
            Dim dtTable As DataTable = objDbConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                New Object() {Nothing, Nothing, Nothing, "TABLE"})
            If dtTable Is Nothing Then
                Return False
            Else
                If dtTable.Rows.Count = 0 Then
                    Return False
                Else
                    ReDim m_struFileItems(dtTable.Rows.Count - 1)
                    Dim strTemp As String
                    Dim i As Integer
                    Dim intCount As Integer = 0
                    ' The first pass places the table named "tData", in any letter case, at index
                    ' 0 if it exists.
                    For i = 0 To dtTable.Rows.Count - 1
                        strTemp = dtTable.Rows(i)("TABLE_NAME").ToString

                        If strTemp.ToUpper = "tData".ToUpper Then
                            m_struFileItems(intCount).ItemName = strTemp
                            m_struFileItems(intCount).ItemSelected = False
                            intCount = intCount + 1
                            Exit For
                        End If

                    Next


                    ' The second pass appends every other table in schema order. For example,
                    ' tables A, tData and B end up as tData, A, B.
                    For i = 0 To dtTable.Rows.Count - 1
                        strTemp = dtTable.Rows(i)("TABLE_NAME").ToString
                        If strTemp.ToUpper <> "tData".ToUpper Then
                            m_struFileItems(intCount).ItemName = strTemp
                            m_struFileItems(intCount).ItemSelected = False
                            intCount = intCount + 1
                        End If
                    Next

                    ' Every table lands in exactly one of the two passes, so intCount equals the
                    ' row count here.
                    ReDim Preserve m_struFileItems(intCount - 1)

                    Return True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to open the database file.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            If objDbConnection Is Nothing Then
            ElseIf objDbConnection.State = ConnectionState.Open Then
                objDbConnection.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Indexes at or beyond the item count are ignored, including any index while no items are
    ''' loaded. The index must be zero or more.
    ''' </summary>
    Public Sub SetItemSelected(ByVal intGivenItemIndex As Integer, ByVal blnGivenSelected As Boolean)
        If Me.InputTotalItemNumber <= intGivenItemIndex Then
            Exit Sub
        End If
        m_struFileItems(intGivenItemIndex).ItemSelected = blnGivenSelected
    End Sub
End Class
