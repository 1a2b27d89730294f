' Holds the state of a graph-viewing form: query and connection objects, a start and end date, a
' message buffer with counters, list-selection indexes and totals, and collections for subsets,
' styles, subcharts and lines. It also builds the form through InitializeComponent and disposes
' the form's component container.
Imports Gigasoft.ProEssentials.Enums
Imports EPIPHINY.ChartFilter
Imports EPIPHINY.ParameterObject
Imports EPIPHINY.LocationObject
Imports EPIPHINY.SubChartFilter
Imports EPIPHINY.clsXMLManager
Imports EPIPHINY.clsVariableFileName
Imports System.Math

Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose. A finalizer call (disposing
        ' False) leaves managed components alone, and a Nothing container is skipped.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form dispose runs in both cases, after the component container has been
        ' handled.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "***01. Private Declaration***"
    ''' <summary>
    ''' A date literal written month/day/year. As a Const, it is fixed at compile time and shared by
    ''' every instance.
    ''' </summary>
    Private Const c_ChartDate As Date = #12/31/1899#
    Private m_strGraphicFieldNameX As String = ""
    Private m_blnGraphingTimeSeries As Boolean = True
    Private m_strGraphicFieldNameY As String = ""
    Private m_intDataPointOptionIndex As Integer = 0
    Private m_strLocationName As String = ""
    Private m_blnDisplayAsAiStack As Boolean
    Private m_sortByParameter As Boolean
    Private m_CurrentQuery As New clsQuerySqlStatement
    Private m_intDbTypeIndex As Integer
    Private m_objQR_DB_SQL As New EltaTix.clsConnectionSQL
    Private m_objQR_DB_AccessPath As String
    Private m_datStart As Date
    Private m_datEnd As Date
    Private m_strPgPath As String = ""
    ''' <summary>
    ''' The array bound is 99, so there are 100 slots with indices 0 through 99. A message index of
    ''' 100 or more would be out of range.
    ''' </summary>
    Private strAllMsgs(99) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer
    ''' <summary>
    ''' The selected-index fields cover All and subsets 2 to 6. The selected-total fields below
    ''' cover All and subsets 1 to 6.
    ''' </summary>
    Private intListSelectedIndex_SubSetAll As Integer
    Private intListSelectedIndex_SubSet2 As Integer
    Private intListSelectedIndex_SubSet3 As Integer
    Private intListSelectedIndex_SubSet4 As Integer
    Private intListSelectedIndex_SubSet5 As Integer
    Private intListSelectedIndex_SubSet6 As Integer
    Private intListSelectedTotal_SubSetAll As Integer
    Private intListSelectedTotal_SubSet1 As Integer
    Private intListSelectedTotal_SubSet2 As Integer
    Private intListSelectedTotal_SubSet3 As Integer
    Private intListSelectedTotal_SubSet4 As Integer
    Private intListSelectedTotal_SubSet5 As Integer
    Private intListSelectedTotal_SubSet6 As Integer
    Private intListSourceIndex As Integer
    Private intListTargetIndex As Integer
    Private aSubItem_PL As New ArrayList
    Private aSubItem_LP As New ArrayList
    Private aSubItem_P As New ArrayList
    Private aSubItem_L As New ArrayList
    Private aPreviousSetups As New ArrayList
    Private aCurrentSetups As New ArrayList
    Private aSubsetNameCollection As New ArrayList
    Private aCurrentStylesReadFromPG As New ArrayList
    Private aCurrentSubchartsReadFromPG As New ArrayList
    Private aTempSubsetCollection As New ArrayList
    Private aCurrentLinesCollection As New ArrayList
    Private aTempLinesCollection As New ArrayList
    Private blnReactNow As Boolean = False
    Private dstCurrentDataSet As New DataSet
    ''' <summary>
    ''' Starts at 6 for each new form instance.
    ''' </summary>
    Private intMaxChartPerPage As Integer = 6
    Private objCurrentTextSetups As New clsGraphText
    Private objSavedTextSetups As New clsGraphText
    Private intMaxPoints As Integer

    ''' <summary>
    ''' Starts at 0 for each new form instance.
    ''' </summary>
    Private intLastTotalSubcharts As Integer = 0
#End Region

    ''' <summary>
    ''' InitializeComponent runs first, so the controls it creates exist before any other code uses
    ''' the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
