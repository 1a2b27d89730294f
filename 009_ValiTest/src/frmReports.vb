Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports EltaTix

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any control on this form is touched, because the
    ''' WithEvents control fields stay Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Global variable"

    Private m_strMemoToSave As String = "" ' The string will keep full text box and later to drop to memo field in DB.
    Private m_strCurrentWorkingOnDatabasePath As String = ""  ' This string will keep the database path that is working on now.
    ''' <summary>
    ''' This starts empty and is set once a result table is known.
    ''' </summary>
    Private m_strResultTableName As String = ""
    ''' <summary>
    ''' This starts empty and is set once an input file is chosen.
    ''' </summary>
    Private m_strInputFilePath As String = ""
    ''' <summary>
    ''' This is created with the form, as field initializers run before InitializeComponent, so it
    ''' is not Nothing when the constructor body starts.
    ''' </summary>
    Private m_objCurrentEpiDB As New clsEpiphinyDataset

    'Current Library's list for each field will go to the collection
    Private aLocationListFromLib As New ArrayList
    ''' <summary>
    ''' The library lists start empty and are filled per field from the current library.
    ''' </summary>
    Private aParameterListFromLib As New ArrayList
    Private aQualifierListFromLib As New ArrayList
    Private aUnitListFromLib As New ArrayList

    'Current DB's list for each field will go to the collection
    Private aLocationListFromDB As New ArrayList
    ''' <summary>
    ''' Sample dates are gathered only from the DB side; there is no library list for dates to match
    ''' against.
    ''' </summary>
    Private aParameterListFromDB As New ArrayList
    Private aSampleDateListFromDB As New ArrayList
    Private aQualifierListFromDB As New ArrayList
    Private aUnitListFromDB As New ArrayList

    'Current DB's read item(s) from active file.
    Private aFiledNamesListFromDB As New ArrayList
    ''' <summary>
    ''' ArrayList holds Object items, so values read back need a cast and a wrong type fails only at
    ''' run time.
    ''' </summary>
    Private aFieldValueVVLFromDB As New ArrayList

    'Current Library's read item(s) from active file.
    Private aFieldValueVVLFromLib As New ArrayList

    'This arraylist will keep all the field value filter(s).
    Private aFieldValueFilters As New ArrayList

    ' This arraylist keep the read item(s) from activity file.
    Private aReadItemsFromACT As New ArrayList

    ' This arraylist will hold the saved action names and items for one certain logic field.
    Private aSavedActionsGroupNames As New ArrayList
    Private aSavedActionsItemNames As New ArrayList

    ' Set this variable to simplify when we validate the change the unit box.
    Private strError1 As String = "The default Detection Limit is changed, please run Error check again."
    Private strError2 As String = "The default GraphicResult Value for Non-Detected is changed, please run Error check again."
    ''' <summary>
    ''' One combined message is used when both defaults change, instead of showing strError1 and
    ''' strError2 together.
    ''' </summary>
    Private strError3 As String = "The default Detection Limit and GraphicResult Value for Non-Detected are both changed, please run Error check again."

    'This string-array will hold string command line for each tab page when user pressed button "Save Editing"
    Private strAllMsgs(49) As String

    'This strings will by the logic field's name that user selected
    Private strLogicField_Parameter As String = ""
    ''' <summary>
    ''' These start as empty strings, not Nothing, so string comparisons and concatenation work
    ''' before a logic field is chosen.
    ''' </summary>
    Private strLogicField_CAS As String = ""
    Private strLogicField_Location As String = ""
    Private strLogicField_SampleDate As String = ""
    Private strLogicField_Medium As String = ""
    Private strLogicField_Unit As String = ""

    'This is only instance for replacing all core-operation for this form to work.
    Private objOperationAsVVL As New clsValidValueList

#End Region

End Class
