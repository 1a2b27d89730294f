' Part of a Windows Forms form that holds the state for a report screen. It releases its designer
' components on disposal. It declares fields for input paths, table and key names, and two OleDb
' connections, each with its own dataset, data adapter and command builder. It also declares
' value-list and save collections and a fixed message buffer with counters. Its constructor builds
' the controls.
Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing if no designer component was added, and disposing is False on
        ' finalizer calls, so the container is released only on an explicit dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in every case, after the container has been released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Declaration part - Variables and object"

    '' 1. Variables *****************
    Private m_intReportTypeIndex As Integer = -1
    Private m_blnGoBack As Boolean
    Private m_strInputFilePath As String = ""
    Private m_strCurrentWorkingOnDatabasePath As String
    Private m_strInputTableName As String
    Private m_strOutputTableName As String
    Private m_strFieldAsPK As String
    Private m_strMemoToSave As String
    Private m_blnUpdatedChanges As Boolean
    Private m_strFieldMatchingTemplate As String
    '' 2. Declare objects *****************
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
    Private cnnDbNew As OleDb.OleDbConnection
    Private cnnDbOld As OleDb.OleDbConnection
    Private dstShowResultNew As New DataSet
    Private dstShowResultOld As New DataSet
    Private adpCurrentTableNew As New OleDb.OleDbDataAdapter
    Private adpCurrentTableOld As New OleDb.OleDbDataAdapter
    Private cmdbCurrentDbOld As New OleDb.OleDbCommandBuilder
    Private cmdbCurrentDbNew As New OleDb.OleDbCommandBuilder
    Private blnChanged As Boolean
    Private blnInEditing As Boolean
    Private blnLoadFinished As Boolean
    Private blnOpenVVLTemplateAsMetaTemplate As Boolean
    Private datTimeStampWhenDataFromDBChanged As DateTime
    Private aFiledNamesListFromDB As New ArrayList
    Private astrTargetFieldsName() As String
    Private aReservedField() As String

    Private aVVLListFromDB As New ArrayList
    Private aVVLListFromLib As New ArrayList
    Private aFieldValueVVLFromDB As New ArrayList
    Private aFieldValueVVLFromLib As New ArrayList
    Private aFieldValueFilters As New ArrayList
    Private aLocationGroupReadyToBeSaved As New ArrayList
    Private aValidValueListCollectionReadyToBeSaved As New ArrayList
    Private aLimitsCollectionReadyToBeSaved As New ArrayList

    ''' <summary>
    ''' An upper bound of 49 gives 50 slots, with indexes 0 to 49.
    ''' </summary>
    Private strAllMsgs(49) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer
#End Region

    ''' <summary>
    ''' Creates and lays out the designer controls before the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
