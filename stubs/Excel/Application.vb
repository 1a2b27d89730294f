' Stand-in for the Excel interop assembly (Microsoft.Office.Interop.Excel): there is no Excel or
' COM under Mono. This is a plain in-process workbook holding cell values and formats, with only
' the members that the suite calls. Workbooks are written to a file at SaveAs: a CSV format writes
' comma-separated text, any other format writes a SQLite file with one table per sheet (first row
' = field names), which the OleDb stand-in reads back as an "Excel workbook".
Imports System.Runtime.InteropServices

''' <summary>
''' The Excel program: its workbooks, the active sheet and the version the callers check.
''' </summary>
Public Class Application
    Private m_objWorkbooks As Workbooks
    Private m_blnVisible As Boolean

    Public Sub New()
        m_objWorkbooks = New Workbooks(Me)
    End Sub

    Public ReadOnly Property Workbooks() As Workbooks
        Get
            Return m_objWorkbooks
        End Get
    End Property

    ''' <summary>
    ''' Reported as Excel 2003 (11.0): callers save to the 97-2003 .xls formats below 12.
    ''' </summary>
    Public ReadOnly Property Version() As String
        Get
            Return "11.0"
        End Get
    End Property

    ''' <summary>
    ''' Kept only; there is no window to show.
    ''' </summary>
    Public Property Visible() As Boolean
        Get
            Return m_blnVisible
        End Get
        Set(ByVal Value As Boolean)
            m_blnVisible = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept only; the stand-in shows no alerts.
    ''' </summary>
    Public Property DisplayAlerts() As Boolean = True

    Public ReadOnly Property ActiveSheet() As Object
        Get
            If m_objWorkbooks.ActiveWorkbook Is Nothing Then Return Nothing
            Return m_objWorkbooks.ActiveWorkbook.ActiveSheet
        End Get
    End Property

    ''' <summary>
    ''' Closes every workbook without saving.
    ''' </summary>
    Public Sub Quit()
        m_objWorkbooks.CloseAll()
    End Sub
End Class

''' <summary>
''' The class that CreateObject("Excel.Application") and New ApplicationClass give.
''' </summary>
<ComVisible(True), ProgId("Excel.Application")> _
Public Class ApplicationClass
    Inherits Application
End Class

Public Enum XlFileFormat
    xlCSV = 6
    xlExcel9795 = 43
    xlExcel8 = 56
End Enum

Public Enum XlSaveAsAccessMode
    xlNoChange = 1
End Enum
