' Stand-in for the Excel interop assembly: a sheet of cells, ranges of cells with their font and
' fill, and query tables that fill cells from an OLE DB query (see Application.vb).
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Keeps cell values and formats in a dictionary keyed by row and column, and tracks the highest
''' row and column touched; those bounds limit what SaveAs writes. Unlike Excel, merely reading a
''' format through a Range creates the cell and can widen those bounds.
''' </summary>
Public Class Worksheet
    Friend Class CellData
        Public Value As Object
        Public FontName As String
        Public FontSize As Double
        Public FontBold As Boolean
        Public FontItalic As Boolean
        Public FontUnderline As Boolean
        Public FontStrikethrough As Boolean
        Public FontColor As Integer
        Public InteriorColor As Integer = -1
        Public MergeArea As String
    End Class

    Private m_objBook As Workbook
    Private m_strName As String
    Private m_aCells As New Dictionary(Of Long, CellData)
    Private m_intLastRow As Integer
    Private m_intLastColumn As Integer
    Private m_objQueryTables As QueryTables

    Friend Sub New(ByVal objBook As Workbook, ByVal strName As String)
        m_objBook = objBook
        m_strName = strName
        m_objQueryTables = New QueryTables(Me)
    End Sub

    Public Property Name() As String
        Get
            Return m_strName
        End Get
        Set(ByVal Value As String)
            m_strName = Value
        End Set
    End Property

    Public ReadOnly Property Parent() As Workbook
        Get
            Return m_objBook
        End Get
    End Property

    Public ReadOnly Property QueryTables() As QueryTables
        Get
            Return m_objQueryTables
        End Get
    End Property

    ''' <summary>
    ''' Cell1 is an address such as "B3" or "A1:C4"; with Cell2 the range runs from Cell1 to Cell2.
    ''' </summary>
    Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        Get
            ' Cell1 and Cell2 must be address text here, while Excel also takes Range objects,
            ' which CStr cannot convert.
            Dim strAddress As String = CStr(Cell1)
            If Workbook.IsGiven(Cell2) Then strAddress = strAddress & ":" & CStr(Cell2)
            Return New Range(Me, strAddress)
        End Get
    End Property

    ''' <summary>
    ''' Saves the workbook that holds this sheet; a CSV format writes this sheet.
    ''' </summary>
    Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = Nothing)
        m_objBook.SaveSheets(Filename, FileFormat, Me)
    End Sub

    Friend ReadOnly Property LastRow() As Integer
        Get
            Return m_intLastRow
        End Get
    End Property

    Friend ReadOnly Property LastColumn() As Integer
        Get
            Return m_intLastColumn
        End Get
    End Property

    Friend Function GetCell(ByVal intRow As Integer, ByVal intColumn As Integer) As Object
        Dim objCell As CellData = Nothing
        If m_aCells.TryGetValue(Key(intRow, intColumn), objCell) Then Return objCell.Value
        Return Nothing
    End Function

    Friend Sub SetCell(ByVal intRow As Integer, ByVal intColumn As Integer, ByVal objValue As Object)
        Cell(intRow, intColumn).Value = objValue
    End Sub

    Friend Function Cell(ByVal intRow As Integer, ByVal intColumn As Integer) As CellData
        Dim objCell As CellData = Nothing
        If Not m_aCells.TryGetValue(Key(intRow, intColumn), objCell) Then
            objCell = New CellData
            m_aCells(Key(intRow, intColumn)) = objCell
        End If
        If intRow > m_intLastRow Then m_intLastRow = intRow
        If intColumn > m_intLastColumn Then m_intLastColumn = intColumn
        Return objCell
    End Function

    Private Shared Function Key(ByVal intRow As Integer, ByVal intColumn As Integer) As Long
        Return CLng(intRow) * 100000L + intColumn
    End Function

    ''' <summary>
    ''' A value written as text becomes a number where it reads as one, as typing it in Excel does.
    ''' </summary>
    Friend Shared Function TypedValue(ByVal objValue As Object) As Object
        If TypeOf objValue Is String Then
            Dim dblValue As Double
            Dim strValue As String = CStr(objValue)
            If strValue.Trim.Length > 0 AndAlso Double.TryParse(strValue, NumberStyles.Float, CultureInfo.InvariantCulture, dblValue) Then
                Return dblValue
            End If
        End If
        Return objValue
    End Function
End Class

''' <summary>
''' A rectangle of cells on one sheet. Value reads the first cell and writes every cell.
''' </summary>
Public Class Range
    Private m_objSheet As Worksheet
    Private m_intRow1, m_intColumn1, m_intRow2, m_intColumn2 As Integer

    Friend Sub New(ByVal objSheet As Worksheet, ByVal strAddress As String)
        m_objSheet = objSheet
        Dim aParts() As String = strAddress.Replace("$", "").Split(":"c)
        ParseCell(aParts(0), m_intRow1, m_intColumn1)
        If aParts.Length > 1 Then
            ParseCell(aParts(1), m_intRow2, m_intColumn2)
        Else
            m_intRow2 = m_intRow1
            m_intColumn2 = m_intColumn1
        End If
    End Sub

    Friend Sub New(ByVal objSheet As Worksheet, ByVal intRow As Integer, ByVal intColumn As Integer)
        m_objSheet = objSheet
        m_intRow1 = intRow : m_intRow2 = intRow
        m_intColumn1 = intColumn : m_intColumn2 = intColumn
    End Sub

    Private Shared Sub ParseCell(ByVal strCell As String, ByRef intRow As Integer, ByRef intColumn As Integer)
        Dim objMatch As Match = Regex.Match(strCell.Trim.ToUpper, "^([A-Z]+)([0-9]+)$")
        If Not objMatch.Success Then Throw New ArgumentException("Invalid cell address: " & strCell)
        intColumn = 0
        For Each c As Char In objMatch.Groups(1).Value
            intColumn = intColumn * 26 + (AscW(c) - AscW("A"c) + 1)
        Next
        intRow = Integer.Parse(objMatch.Groups(2).Value, CultureInfo.InvariantCulture)
    End Sub

    Public ReadOnly Property Row() As Integer
        Get
            Return m_intRow1
        End Get
    End Property

    Public ReadOnly Property Column() As Integer
        Get
            Return m_intColumn1
        End Get
    End Property

    Public ReadOnly Property Worksheet() As Worksheet
        Get
            Return m_objSheet
        End Get
    End Property

    Public Property Value() As Object
        Get
            Return m_objSheet.GetCell(m_intRow1, m_intColumn1)
        End Get
        Set(ByVal Value As Object)
            Dim objValue As Object = Worksheet.TypedValue(Value)
            For Each objCell As Worksheet.CellData In Cells()
                objCell.Value = objValue
            Next
        End Set
    End Property

    ''' <summary>
    ''' Joins the cells into one; as in Excel, only the top-left cell keeps its value.
    ''' </summary>
    Public Sub Merge()
        Dim objFirst As Worksheet.CellData = m_objSheet.Cell(m_intRow1, m_intColumn1)
        Dim strArea As String = m_intRow1 & "," & m_intColumn1 & ":" & m_intRow2 & "," & m_intColumn2
        For Each objCell As Worksheet.CellData In Cells()
            If objCell IsNot objFirst Then objCell.Value = Nothing
            objCell.MergeArea = strArea
        Next
    End Sub

    Public ReadOnly Property Font() As Font
        Get
            Return New Font(Me)
        End Get
    End Property

    Public ReadOnly Property Interior() As Interior
        Get
            Return New Interior(Me)
        End Get
    End Property

    Friend Function Cells() As List(Of Worksheet.CellData)
        Dim aCells As New List(Of Worksheet.CellData)
        Dim intRow, intColumn As Integer
        For intRow = Math.Min(m_intRow1, m_intRow2) To Math.Max(m_intRow1, m_intRow2)
            For intColumn = Math.Min(m_intColumn1, m_intColumn2) To Math.Max(m_intColumn1, m_intColumn2)
                aCells.Add(m_objSheet.Cell(intRow, intColumn))
            Next
        Next
        Return aCells
    End Function

    Friend Function FirstCell() As Worksheet.CellData
        Return m_objSheet.Cell(m_intRow1, m_intColumn1)
    End Function
End Class

''' <summary>
''' The font of a range: setting a member sets it on every cell, reading gives the first cell's.
''' </summary>
Public Class Font
    Private m_objRange As Range

    Friend Sub New(ByVal objRange As Range)
        m_objRange = objRange
    End Sub

    Public Property Name() As String
        Get
            ' Unlike Excel, a fresh cell reports no font name and a size of 0. A range with mixed
            ' formats gives the first cell's setting, where Excel gives Null.
            Return m_objRange.FirstCell.FontName
        End Get
        Set(ByVal Value As String)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.FontName = Value : Next
        End Set
    End Property

    Public Property Size() As Double
        Get
            Return m_objRange.FirstCell.FontSize
        End Get
        Set(ByVal Value As Double)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.FontSize = Value : Next
        End Set
    End Property

    Public Property Bold() As Boolean
        Get
            Return m_objRange.FirstCell.FontBold
        End Get
        Set(ByVal Value As Boolean)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.FontBold = Value : Next
        End Set
    End Property

    Public Property Italic() As Boolean
        Get
            Return m_objRange.FirstCell.FontItalic
        End Get
        Set(ByVal Value As Boolean)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.FontItalic = Value : Next
        End Set
    End Property

    Public Property Underline() As Boolean
        Get
            ' In Excel, Underline is an underline style number, not a Boolean.
            Return m_objRange.FirstCell.FontUnderline
        End Get
        Set(ByVal Value As Boolean)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.FontUnderline = Value : Next
        End Set
    End Property

    Public Property Strikethrough() As Boolean
        Get
            Return m_objRange.FirstCell.FontStrikethrough
        End Get
        Set(ByVal Value As Boolean)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.FontStrikethrough = Value : Next
        End Set
    End Property

    ''' <summary>
    ''' Red in the low byte, as VB's RGB gives it.
    ''' </summary>
    Public Property Color() As Integer
        Get
            Return m_objRange.FirstCell.FontColor
        End Get
        Set(ByVal Value As Integer)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.FontColor = Value : Next
        End Set
    End Property
End Class

''' <summary>
''' The fill of a range.
''' </summary>
Public Class Interior
    Private m_objRange As Range

    Friend Sub New(ByVal objRange As Range)
        m_objRange = objRange
    End Sub

    Public Property Color() As Integer
        Get
            ' An unfilled cell gives -1 here, while Excel reports white, 16777215, for no fill.
            Return m_objRange.FirstCell.InteriorColor
        End Get
        Set(ByVal Value As Integer)
            For Each c As Worksheet.CellData In m_objRange.Cells : c.InteriorColor = Value : Next
        End Set
    End Property
End Class

Public Class QueryTables
    Private m_objSheet As Worksheet

    Friend Sub New(ByVal objSheet As Worksheet)
        m_objSheet = objSheet
    End Sub

    ''' <summary>
    ''' Connection is "OLEDB;" followed by an OLE DB connection string.
    ''' </summary>
    Public Function Add(ByVal Connection As Object, ByVal Destination As Range, Optional ByVal Sql As Object = Nothing) As QueryTable
        Return New QueryTable(CStr(Connection), Destination, If(Workbook.IsGiven(Sql), CStr(Sql), ""))
    End Function
End Class

''' <summary>
''' Runs its SQL through OLE DB at Refresh and writes the field names, then the records, from the
''' destination cell on.
''' </summary>
Public Class QueryTable
    Private m_strConnection As String
    Private m_objDestination As Range
    Private m_strSql As String
    Private m_intRefreshStyle As Integer

    Friend Sub New(ByVal strConnection As String, ByVal objDestination As Range, ByVal strSql As String)
        m_strConnection = strConnection
        m_objDestination = objDestination
        m_strSql = strSql
    End Sub

    Public Property CommandText() As String
        Get
            Return m_strSql
        End Get
        Set(ByVal Value As String)
            m_strSql = Value
        End Set
    End Property

    Public Property RefreshStyle() As Integer
        Get
            Return m_intRefreshStyle
        End Get
        Set(ByVal Value As Integer)
            m_intRefreshStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' The query runs at once, whatever BackgroundQuery says, and True is always returned.
    ''' RefreshStyle is ignored, so results always overwrite the cells from the destination on,
    ''' where Excel's default inserts cells to make room.
    ''' </summary>
    Public Function Refresh(Optional ByVal BackgroundQuery As Object = Nothing) As Boolean
        Dim strConnection As String = m_strConnection
        If strConnection.StartsWith("OLEDB;", StringComparison.OrdinalIgnoreCase) Then strConnection = strConnection.Substring(6)
        Dim dtbResult As New DataTable
        Using cnn As New System.Data.OleDb.OleDbConnection(strConnection)
            cnn.Open()
            Using adp As New System.Data.OleDb.OleDbDataAdapter(m_strSql, cnn)
                adp.Fill(dtbResult)
            End Using
        End Using

        Dim objSheet As Worksheet = m_objDestination.Worksheet
        Dim intRow As Integer = m_objDestination.Row
        Dim intColumn As Integer = m_objDestination.Column
        Dim i As Integer
        For i = 0 To dtbResult.Columns.Count - 1
            objSheet.SetCell(intRow, intColumn + i, dtbResult.Columns(i).ColumnName)
        Next
        For Each dr As DataRow In dtbResult.Rows
            intRow += 1
            For i = 0 To dtbResult.Columns.Count - 1
                If Not dr.IsNull(i) Then objSheet.SetCell(intRow, intColumn + i, dr(i))
            Next
        Next
        Return True
    End Function
End Class
