' Stand-in for the Excel interop assembly: a workbook, its sheets and the file it writes at SaveAs
' (see Application.vb).
Imports System.IO
Imports System.Text
Imports System.Globalization

''' <summary>
''' Holds sheets in memory and writes them at SaveAs. Excel writes its own workbook format; here any
''' format other than CSV gives a SQLite file with one table per sheet. Password, AccessMode and the
''' other SaveAs options are ignored.
''' </summary>
Public Class Workbook
    Private m_objSheets As Sheets
    Private m_objActiveSheet As Worksheet
    Private m_strName As String
    Private m_strFullName As String = ""

    Friend Sub New(ByVal strName As String)
        m_strName = strName
        m_objSheets = New Sheets(Me)
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return m_strName
        End Get
    End Property

    Public ReadOnly Property FullName() As String
        Get
            Return m_strFullName
        End Get
    End Property

    Public ReadOnly Property Worksheets() As Sheets
        Get
            Return m_objSheets
        End Get
    End Property

    Public Property ActiveSheet() As Object
        Get
            Return m_objActiveSheet
        End Get
        Set(ByVal Value As Object)
            m_objActiveSheet = CType(Value, Worksheet)
        End Set
    End Property

    ''' <summary>
    ''' Writes the workbook to Filename: comma-separated text of the active sheet when FileFormat is
    ''' xlCSV (or not given for a .csv name), else a SQLite file with one table per sheet.
    ''' </summary>
    Public Sub SaveAs(Optional ByVal Filename As Object = Nothing, Optional ByVal FileFormat As Object = Nothing, _
                      Optional ByVal Password As Object = Nothing, Optional ByVal WriteResPassword As Object = Nothing, _
                      Optional ByVal ReadOnlyRecommended As Object = Nothing, Optional ByVal CreateBackup As Object = Nothing, _
                      Optional ByVal AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange, _
                      Optional ByVal ConflictResolution As Object = Nothing, Optional ByVal AddToMru As Object = Nothing, _
                      Optional ByVal TextCodepage As Object = Nothing, Optional ByVal TextVisualLayout As Object = Nothing, _
                      Optional ByVal Local As Object = Nothing)
        SaveSheets(CStr(Filename), FileFormat, m_objActiveSheet)
    End Sub

    Friend Sub SaveSheets(ByVal strFilename As String, ByVal objFileFormat As Object, ByVal objCsvSheet As Worksheet)
        Dim strPath As String = Path.GetFullPath(strFilename)
        Dim blnCsv As Boolean
        If IsGiven(objFileFormat) Then
            blnCsv = (CInt(objFileFormat) = XlFileFormat.xlCSV)
        Else
            blnCsv = (Path.GetExtension(strPath).ToLower = ".csv")
        End If

        If blnCsv Then
            WriteCsv(strPath, If(objCsvSheet, m_objSheets(1)))
        Else
            WriteWorkbookFile(strPath)
        End If
        m_strFullName = strPath
        m_strName = Path.GetFileName(strPath)
    End Sub

    Friend Shared Function IsGiven(ByVal objValue As Object) As Boolean
        Return Not (objValue Is Nothing OrElse TypeOf objValue Is System.Reflection.Missing)
    End Function

    Private Sub WriteCsv(ByVal strPath As String, ByVal objSheet As Worksheet)
        Dim sb As New StringBuilder
        Dim intRow, intCol As Integer
        For intRow = 1 To objSheet.LastRow
            For intCol = 1 To objSheet.LastColumn
                If intCol > 1 Then sb.Append(","c)
                sb.Append(CsvField(objSheet.GetCell(intRow, intCol)))
            Next
            sb.Append(ControlChars.CrLf)
        Next
        File.WriteAllText(strPath, sb.ToString, New UTF8Encoding(False))
    End Sub

    Private Shared Function CsvField(ByVal objValue As Object) As String
        If objValue Is Nothing Then Return ""
        Dim strValue As String = Convert.ToString(objValue, CultureInfo.InvariantCulture)
        If strValue.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & strValue.Replace("""", """""") & """"
        End If
        Return strValue
    End Function

    ''' <summary>
    ''' One table per sheet, named as the sheet; row 1 gives the field names (an empty or repeated
    ''' name becomes F and the column number), the rows below are the records. An empty sheet
    ''' gives a table with the one field F1.
    ''' </summary>
    Private Sub WriteWorkbookFile(ByVal strPath As String)
        ' An existing file is deleted without asking, whatever DisplayAlerts says, where Excel
        ' asks before overwriting while DisplayAlerts is True.
        If File.Exists(strPath) Then File.Delete(strPath)
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnn.Open()
            Using trn As Mono.Data.Sqlite.SqliteTransaction = cnn.BeginTransaction()
                Dim i As Integer
                For i = 1 To m_objSheets.Count
                    WriteSheetTable(cnn, m_objSheets(i))
                Next
                trn.Commit()
            End Using
        End Using
    End Sub

    Private Shared Sub WriteSheetTable(ByVal cnn As Mono.Data.Sqlite.SqliteConnection, ByVal objSheet As Worksheet)
        Dim intColumns As Integer = Math.Max(1, objSheet.LastColumn)
        Dim aNames As New List(Of String)
        Dim intCol, intRow As Integer
        For intCol = 1 To intColumns
            Dim strName As String = Convert.ToString(objSheet.GetCell(1, intCol), CultureInfo.InvariantCulture)
            If String.IsNullOrEmpty(strName) OrElse aNames.Exists(Function(s) String.Compare(s, strName, True) = 0) Then
                strName = "F" & intCol
            End If
            aNames.Add(strName)
        Next

        Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
            cmd.CommandText = "CREATE TABLE " & Quote(objSheet.Name) & " (" & String.Join(", ", aNames.ConvertAll(Function(s) Quote(s)).ToArray()) & ")"
            cmd.ExecuteNonQuery()

            Dim aParameters As New List(Of String)
            For intCol = 1 To intColumns
                aParameters.Add("@p" & intCol)
            Next
            cmd.CommandText = "INSERT INTO " & Quote(objSheet.Name) & " VALUES (" & String.Join(", ", aParameters.ToArray()) & ")"
            For intRow = 2 To objSheet.LastRow
                cmd.Parameters.Clear()
                For intCol = 1 To intColumns
                    Dim objValue As Object = objSheet.GetCell(intRow, intCol)
                    cmd.Parameters.AddWithValue("@p" & intCol, If(objValue, DBNull.Value))
                Next
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    Private Shared Function Quote(ByVal strName As String) As String
        Return """" & strName.Replace("""", """""") & """"
    End Function
End Class

''' <summary>
''' The sheets of a workbook, numbered from 1 or looked up by name.
''' </summary>
Public Class Sheets
    Implements IEnumerable

    Private m_objBook As Workbook
    Private m_aSheets As New List(Of Worksheet)

    Friend Sub New(ByVal objBook As Workbook)
        m_objBook = objBook
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return m_aSheets.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
        Get
            If TypeOf Index Is String Then
                For Each objSheet As Worksheet In m_aSheets
                    If String.Compare(objSheet.Name, CStr(Index), True) = 0 Then Return objSheet
                Next
                ' Excel reports an unknown sheet name with a COM error, not with an
                ' ArgumentException.
                Throw New ArgumentException("No sheet named " & CStr(Index))
            End If
            Return m_aSheets(CInt(Index) - 1)
        End Get
    End Property

    ''' <summary>
    ''' A new sheet before Before, or after After, or else before the active sheet; it becomes the
    ''' active sheet.
    ''' </summary>
    Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing, _
                        Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Worksheet
        Dim intCount As Integer = 1
        ' Type is ignored, so every added sheet is a plain worksheet.
        If Workbook.IsGiven(Count) Then intCount = CInt(Count)
        Dim objSheet As Worksheet = Nothing
        Dim i As Integer
        For i = 1 To intCount
            If Workbook.IsGiven(Before) OrElse Workbook.IsGiven(After) Then
                objSheet = AddSheet(Before, After)
            Else
                objSheet = AddSheet(m_objBook.ActiveSheet, Nothing)
            End If
        Next
        m_objBook.ActiveSheet = objSheet
        Return objSheet
    End Function

    Friend Function AddSheet(ByVal objBefore As Object, ByVal objAfter As Object) As Worksheet
        Dim intNumber As Integer = 1
        While m_aSheets.Exists(Function(s) String.Compare(s.Name, "Sheet" & intNumber, True) = 0)
            intNumber += 1
        End While
        Dim objSheet As New Worksheet(m_objBook, "Sheet" & intNumber)
        If Workbook.IsGiven(objAfter) Then
            m_aSheets.Insert(m_aSheets.IndexOf(CType(objAfter, Worksheet)) + 1, objSheet)
        ElseIf Workbook.IsGiven(objBefore) Then
            m_aSheets.Insert(m_aSheets.IndexOf(CType(objBefore, Worksheet)), objSheet)
        Else
            m_aSheets.Add(objSheet)
        End If
        Return objSheet
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_aSheets.GetEnumerator()
    End Function
End Class
