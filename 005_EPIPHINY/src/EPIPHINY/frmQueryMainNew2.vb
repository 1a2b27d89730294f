' Declares the designer-held members of a Windows Forms query window: context menus and their menu
' items, open and save file dialogs, and table layout panels, followed by the form's working
' state. That state covers lists of parameter, location, sample-date and limits entries, a
' 100-slot message buffer with its counters, Boolean switches, group names and paths, and two
' query-statement objects for the current and previous query. Every ArrayList and both query
' objects are created when the form instance is constructed. The remaining variables start at the
' default for their type. The controls are declared WithEvents, so any handler bound by a Handles
' clause follows whichever instance is assigned to the field.
Imports System.Windows.Forms
Imports ADODB

Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets every type in the same assembly reach these menu fields directly. Because they
    ''' are WithEvents, assigning a new MenuItem to a field detaches Handles-clause handlers from
    ''' the old item and attaches them to the new one, so the old item no longer reaches those
    ''' handlers.
    ''' </summary>
    Friend WithEvents cmnuShortcutManageParameter As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ContextMenu and MenuItem are the older Windows Forms menu classes. A ContextMenu appears
    ''' only when it is assigned to a control's ContextMenu property or when its Show method is
    ''' called.
    ''' </summary>
    Friend WithEvents ctxShowMoreParameterInfo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuOtherNames As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCAS As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDateRange_byP As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Numbered items such as this one carry no descriptive name, so their role has to be read from
    ''' the menu they are added to and from the handlers bound to them.
    ''' </summary>
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSampleDate As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSampleDateRange_byPandL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowDateAndTime As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowDateOnly As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Month As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Quarter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Year As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Month_Until As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Quarter_Until As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Year_Until As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCreateSampleDateGroup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshSampleDate As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSelectFFField As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuMModifier As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMQualifier As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMSource As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMCustomFlag As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' FileName holds a chosen path only after ShowDialog returns DialogResult.OK. A cancelled
    ''' dialog gives no file to open.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' With the default OverwritePrompt setting, the dialog asks before an existing file is picked.
    ''' The dialog itself writes nothing, and creating the file is left to the caller.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ctxTemplate As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAddTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddTemplateAsXML As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveCurrentAsTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeletTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTemplateDeleteFromList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTemplateDeleteFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTemplateSetAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClearDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTemplateEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuShowFieldSelector As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetFieldFilter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewAllResults As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReviewSQL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClear As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClearBasic As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClearAdv As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClearAll As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A TableLayoutPanel places child controls in rows and columns, one per cell unless spans are
    ''' set. Its row and column styles decide how space is shared when the form is resized.
    ''' </summary>
    Friend WithEvents TableLayoutPanel_Location As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Parameter As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_OverAll As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmnuShowTemplatePath As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSidePanel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSidePanelOn As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSidePanelOff As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel_filters As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmnuGraphOptions As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGraphicResult As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuNumericResult As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOtherFieldY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGrapgFieldOptionsY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDataPointOptions As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDPMax As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDPMin As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetAllFilters As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGrapgFieldOptionsX As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOtherFieldX As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPresetDateTimeRange As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Day As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Week As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Day_Until As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Week_Until As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShortcutManageSampleDate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Day_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Week_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Month_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Quarter_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Year_Simple As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' These two context menus each need their own MenuItem instances. Adding a MenuItem to one
    ''' menu's MenuItems removes it from any menu that held it before, so a single item cannot
    ''' appear in both.
    ''' </summary>
    Friend WithEvents ctxSimpleSampleDateGroup As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxSimpleSampleDateGroupUntil As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSampleDate_Day_Until_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Week_Until_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Month_Until_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Quarter_Until_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate_Year_Until_Simple As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGrapgFieldOptionsLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleLocation As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOtherFieldL As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLocDecriptionDetails As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinatesName As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinatesEast As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinatesNorth As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetSingleField As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetConditions As System.Windows.Forms.MenuItem
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem


    ''' <summary>
    ''' Const makes this value fixed for the life of the program, and typing it as Double lets it be
    ''' compared with Double values without conversion.
    ''' </summary>
    Private Const c_MaxValue As Double = 9999999

    ''' <summary>
    ''' A four-dash string kept as a constant, so every use of the name changes together if the text
    ''' is edited.
    ''' </summary>
    Private Const c_strLine As String = "----"

    ''' <summary>
    ''' An ArrayList holds items as Object, so every read needs a cast, and a wrong item type fails
    ''' only at that cast. Each list is created empty with the form and filled by the readers. Because
    ''' these are Public, code outside the form can replace them, and anything that kept the old
    ''' reference goes on seeing the old list.
    ''' </summary>
    Public aParameterGroupList As New ArrayList
    Public aLocationGroupList As New ArrayList

    ''' <summary>
    ''' The same untyped ArrayList rules apply here. Both lists start empty.
    ''' </summary>
    Private aSampleDateList As New ArrayList
    Private aLimitsFileList As New ArrayList

    ''' <summary>
    ''' Keeps up to 100 status-bar messages. The three Integer fields below start at 0, and nothing
    ''' here ties them to the array's length.
    ''' </summary>
    Private strAllMsgs(99) As String
    ''' <summary>
    ''' The bound 99 in strAllMsgs(99) is the upper index, which gives slots 0 through 99. Indexing
    ''' the array with any of these counters once it reaches 100 raises IndexOutOfRangeException.
    ''' </summary>
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    ''' <summary>
    ''' These switches start False and intOrderNow starts 0. Nothing here assigns them, so any read
    ''' before assignment sees those defaults.
    ''' </summary>
    Private blnQuerySetupChanged As Boolean
    Private intOrderNow As Integer
    Private blnAllControlStartReactNow As Boolean
    Private blnDateTimePickerReactNow As Boolean

    ''' <summary>
    ''' Public and untyped like the group lists above. Each starts empty, and a replacement
    ''' made from outside the form is not seen by code holding the earlier list.
    ''' </summary>
    Public aUIMetaCollection As New ArrayList
    Public aUICollection As New ArrayList
    ''' <summary>
    ''' The four delete-related switches also start False when the form is created.
    ''' </summary>
    Private blnAskBeforeDelete_Group As Boolean
    Private blnAskBeforeDelete_Item As Boolean
    Private blnDeleteAsFile As Boolean
    Private blnDeleteOneList As Boolean

    ''' <summary>
    ''' Neither this field nor m_QueryStatus has a New clause, so each holds its type's default
    ''' until assigned. If WindowsStatus is a class, any member access before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Private m_objStauts As clsWindowsStatus.WindowsStatus
    Private m_QueryStatus As QueryCriteriaStatus
    Private m_QueryUpdated As Boolean
    ''' <summary>
    ''' Starts as Nothing. Calling an instance member such as Length or Trim on it before assignment
    ''' throws NullReferenceException, while Len returns 0.
    ''' </summary>
    Private m_strMemoToSave As String
    Private m_blnParameterGroupFilterIsOn As Boolean
    Private m_blnLocationGroupFilterIsOn As Boolean
    Private m_blnShowPanel As Boolean


    ''' <summary>
    ''' The two statement objects are separate instances created with the form. Assigning one field
    ''' to the other would leave both names sharing a single object, so a later change made through
    ''' either name would show in both.
    ''' </summary>
    Private m_CurrentQuery As New clsQuerySqlStatement
    Private m_PreviousQuery As New clsQuerySqlStatement
    ''' <summary>
    ''' Public and empty until filled. Other code may replace either list, so a reference read
    ''' earlier can go stale.
    ''' </summary>
    Public aParameterList_CurrentSelected As New ArrayList
    Public aLocationList_CurrentSelected As New ArrayList


    ''' <summary>
    ''' The parameter group name and target path start as Nothing, and the partial-group flag starts
    ''' False.
    ''' </summary>
    Private m_WorkingOnParameterGroupName As String
    Private m_TragetParameterGroupPath As String
    Private m_blnUsingPartialParameterGroup As Boolean

    ''' <summary>
    ''' Mirrors the parameter trio above for locations, with the same starting values of Nothing and
    ''' False.
    ''' </summary>
    Private m_WorkingOnLocationGroupName As String
    Private m_TragetLocationGroupPath As String
    Private m_blnUsingPartialLocationGroup As Boolean


    ''' <summary>
    ''' A single current path for limits, with no name or partial flag paired with it as the
    ''' parameter and location groups have. It starts as Nothing.
    ''' </summary>
    Private m_TragetLimitsGroupPathCurrent As String

    ''' <summary>
    ''' Both result-table flags start False when the form is created.
    ''' </summary>
    Private m_blnOpenResultTableAsReadOnly As Boolean
    Private m_blnTblDataChanged As Boolean

    ''' <summary>
    ''' Six independent lists, all starting empty. Filling one does not affect the others.
    ''' </summary>
    Private aPreviousSelectionFixed1 As New ArrayList
    Private aPreviousSelectionFixed2 As New ArrayList
    Private aPreviousSelectionFixed3 As New ArrayList
    Private aPreviousSelectionFixed4 As New ArrayList
    Private aPreviousSelectionFlexible1 As New ArrayList
    Private aPreviousSelectionFlexible2 As New ArrayList

End Class
End Namespace
