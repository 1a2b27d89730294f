' Stand-in for the Excel interop assembly: the open workbooks of one Application (see Application.vb).
Imports System.IO
Imports System.Text

Public Class Workbooks
    Private m_objApplication As Application
    Private m_aBooks As New List(Of Workbook)
    Private m_objActive As Workbook

    Friend Sub New(ByVal objApplication As Application)
        m_objApplication = objApplication
    End Sub

    Public ReadOnly Property Application() As Application
        Get
            Return m_objApplication
        End Get
    End Property

    Friend ReadOnly Property ActiveWorkbook() As Workbook
        Get
            Return m_objActive
        End Get
    End Property

    ''' <summary>
    ''' A new workbook with three empty sheets, Sheet1 to Sheet3; it becomes the active one.
    ''' </summary>
    Public Function Add() As Workbook
        Dim objBook As New Workbook("Book" & (m_aBooks.Count + 1))
        Dim i As Integer
        For i = 1 To 3
            objBook.Worksheets.AddSheet(Nothing, Nothing)
        Next
        objBook.ActiveSheet = objBook.Worksheets(1)
        m_aBooks.Add(objBook)
        m_objActive = objBook
        Return objBook
    End Function

    ''' <summary>
    ''' Opens a file as a new workbook of one sheet named after the file. A dBase (.dbf) file or an
    ''' XML data file gives its records, with the field names in row 1 (see ReadTable). Other files
    ''' are delimited text: a .csv file is split at commas, other text at tabs. Quoted fields may
    ''' hold the delimiter and doubled quotes. Numbers in text become numeric cells.
    ''' </summary>
    Public Function OpenText(ByVal Filename As String) As Workbook
        Dim chrDelimiter As Char = ControlChars.Tab
        If Path.GetExtension(Filename).ToLower = ".csv" Then chrDelimiter = ","c

        Dim objBook As New Workbook(Path.GetFileName(Filename))
        Dim objSheet As Worksheet = objBook.Worksheets.AddSheet(Nothing, Nothing)
        objSheet.Name = Path.GetFileNameWithoutExtension(Filename)
        objBook.ActiveSheet = objSheet

        Dim intRow As Integer = 0
        Dim strExtension As String = Path.GetExtension(Filename).ToLower
        If strExtension = ".dbf" OrElse strExtension = ".xml" Then
            Dim dtbRecords As DataTable = ReadTable(Filename)
            Dim i As Integer
            For i = 0 To dtbRecords.Columns.Count - 1
                objSheet.SetCell(1, i + 1, dtbRecords.Columns(i).ColumnName)
            Next
            intRow = 1
            For Each dr As DataRow In dtbRecords.Rows
                intRow += 1
                For i = 0 To dtbRecords.Columns.Count - 1
                    If Not dr.IsNull(i) Then objSheet.SetCell(intRow, i + 1, Worksheet.TypedValue(dr(i)))
                Next
            Next
        Else
            For Each strLine As String In File.ReadAllLines(Filename, Encoding.Default)
                intRow += 1
                Dim aFields As List(Of String) = SplitDelimitedLine(strLine, chrDelimiter)
                Dim intCol As Integer
                For intCol = 0 To aFields.Count - 1
                    If aFields(intCol).Length > 0 Then
                        objSheet.SetCell(intRow, intCol + 1, Worksheet.TypedValue(aFields(intCol)))
                    End If
                Next
            Next
        End If

        m_aBooks.Add(objBook)
        m_objActive = objBook
        Return objBook
    End Function

    ''' <summary>
    ''' The records of a dBase file, read through the dBase driver of the OleDb stand-in on the
    ''' file's folder, or of an XML data file: the first table that DataSet.ReadXml finds in it.
    ''' </summary>
    Private Shared Function ReadTable(ByVal strFilename As String) As DataTable
        Dim strPath As String = Path.GetFullPath(strFilename)
        If Path.GetExtension(strPath).ToLower = ".xml" Then
            Dim dsData As New DataSet
            dsData.ReadXml(strPath)
            If dsData.Tables.Count = 0 Then Return New DataTable
            Return dsData.Tables(0)
        End If
        Dim dtbRecords As New DataTable
        Using cnn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.GetDirectoryName(strPath) & ";Extended Properties=dBase IV")
            cnn.Open()
            Using adp As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [" & Path.GetFileNameWithoutExtension(strPath) & "]", cnn)
                adp.Fill(dtbRecords)
            End Using
        End Using
        Return dtbRecords
    End Function

    Friend Shared Function SplitDelimitedLine(ByVal strLine As String, ByVal chrDelimiter As Char) As List(Of String)
        Dim aFields As New List(Of String)
        Dim sbField As New StringBuilder
        Dim blnQuoted As Boolean = False
        Dim i As Integer = 0
        While i < strLine.Length
            Dim c As Char = strLine(i)
            If blnQuoted Then
                If c = """"c Then
                    If i + 1 < strLine.Length AndAlso strLine(i + 1) = """"c Then
                        sbField.Append(""""c)
                        i += 1
                    Else
                        blnQuoted = False
                    End If
                Else
                    sbField.Append(c)
                End If
            ElseIf c = """"c Then
                blnQuoted = True
            ElseIf c = chrDelimiter Then
                aFields.Add(sbField.ToString)
                sbField.Length = 0
            Else
                sbField.Append(c)
            End If
            i += 1
        End While
        aFields.Add(sbField.ToString)
        Return aFields
    End Function

    Friend Sub CloseAll()
        m_aBooks.Clear()
        m_objActive = Nothing
    End Sub
End Class
