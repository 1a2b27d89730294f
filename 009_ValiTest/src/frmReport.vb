Option Compare Text
#Region " Imports "
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports EltaTix
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports Microsoft.Office.Interop
Imports System.Threading

#End Region

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Fields declared WithEvents let handlers bind through Handles clauses. Assigning a new
    ''' instance to one of these fields moves those handlers to the new object and detaches them
    ''' from the old one. Assigning Nothing leaves the handlers attached to no object.
    ''' </summary>
    Friend WithEvents cboSelectedFieldFromDB2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Friend makes each of these control fields reachable from any code in the same assembly, not
    ''' only from frmReport. Another form or module that holds a reference to this form can read or
    ''' change these controls directly, so renaming, retyping or removing one means changing that
    ''' code too.
    ''' </summary>
    Friend WithEvents lblUpdateFieldCombox As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtAssignValue As System.Windows.Forms.TextBox
    Friend WithEvents btnAssignFieldValue As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndexChanged is raised when code sets SelectedIndex, SelectedItem or Text to a
    ''' listed entry, as well as when the user picks one. A handler bound to it therefore also runs
    ''' during a programmatic refill or reset. SelectedIndex is -1 when nothing is selected, and
    ''' clearing Items puts it back to -1.
    ''' </summary>
    Friend WithEvents cboFilters As System.Windows.Forms.ComboBox
    Friend WithEvents lblFilterCombox As System.Windows.Forms.Label
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem belongs to at most one menu at a time, and adding it to another menu's MenuItems
    ''' takes it out of the first. To show one command in two menus, the item has to be copied with
    ''' CloneMenu.
    ''' </summary>
    Friend WithEvents cmnuAddAsNewFilter As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Before a ContextMenu appears, its Popup event is raised, which is the point where items can
    ''' be enabled, disabled or hidden to suit the current selection. The menu opens either through
    ''' a control's ContextMenu property on right-click or through Show with a control and a point
    ''' relative to it.
    ''' </summary>
    Friend WithEvents ctxShowMoreActions_Filters As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDeleteFilter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetFilters As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowRecords_Filters As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteRecords_Filter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSearchWeb_Parameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTruncate_P As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTruncate_L As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTruncate_Field As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' LinkClicked is raised only when the pointer is on the link part of the text, while Click
    ''' covers the whole control. Setting LinkVisited changes only the link's color, not whether it
    ''' can be clicked again.
    ''' </summary>
    Friend WithEvents lnkPopulateCAS As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkReMatchParameter As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSetDepth As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSetDepthMoreOptions As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkReMatchLocation As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQuickResampling As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNormalResampling As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMakeNewParameter As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkStat As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkJoinCalculation As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Controls on a TabPage that has never been shown may not have created their window handles
    ''' yet, so filling or reading them before the page is first selected can behave differently
    ''' than afterwards. Setting Visible on a TabPage does not hide its tab; a page is hidden only
    ''' by removing it from TabPages and shown again by inserting it back.
    ''' </summary>
    Friend WithEvents TabControl2_Histrogram As System.Windows.Forms.TabControl
    Friend WithEvents tabHistroP As System.Windows.Forms.TabPage
    Friend WithEvents tabHistroL As System.Windows.Forms.TabPage
    Friend WithEvents Panel_DC_Right As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Splitter drags the edge of the control docked immediately before it, against the same
    ''' side, in the parent's docking order, and it does nothing for undocked neighbors. Changing
    ''' Dock or the z-order of the neighboring panels changes which control this splitter resizes.
    ''' </summary>
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupU_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupQ_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveHiddenChars As System.Windows.Forms.MenuItem
    Friend WithEvents lblSelectedMediumFrom As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSelectedMediumTo As System.Windows.Forms.TextBox
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSaveFieldMatchingTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenTempFolder As System.Windows.Forms.MenuItem
    Friend WithEvents btnSetLib_P As System.Windows.Forms.Button
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Clipboard methods must run on a single-threaded apartment thread, as the form's UI thread
    ''' normally is. Called from a worker thread created with a plain Thread they throw
    ''' ThreadStateException, unless that thread was set to STA before it started.
    ''' </summary>
    Friend WithEvents cmnuCopyToClipboard_L As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_P As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_P_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupP_Library As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_L_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupL_Library As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_VVL_DB As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Radio buttons are mutually exclusive only among siblings in the same parent container. Each
    ''' All/M/UM trio, here and in the *_DB and *_Lib sets below, depends on having its own
    ''' container. Placing two trios in one container merges them into a single group of six.
    ''' </summary>
    Friend WithEvents optShowUMU_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMU_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllU_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowUMQ_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMQ_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllQ_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_U As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupU As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_U_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_Q_Library As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditLibraryQ As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditLibraryU As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuInfo_Unit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ctxLabel and ctxLabelSimple are ContextMenuStrip menus holding ToolStripMenuItem entries,
    ''' while the other ctx* menus are the older ContextMenu with MenuItem entries. An item cannot
    ''' be moved between the two kinds of menu. A handler that casts sender to MenuItem fails when
    ''' it is raised by a ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents ctxLabel As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' ToolStripSeparator objects are members of the ContextMenuStrip's Items collection like the
    ''' menu items. Any code that reaches an item by index has to count the separators, and
    ''' inserting or removing one shifts the indices of the items after it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuEditFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmnuInfo_Q As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_Q As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupQ As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A TableLayoutPanel cell holds at most one control, placed through SetRow, SetColumn or
    ''' SetCellPosition. Row and column sizes come from RowStyles and ColumnStyles, whose counts can
    ''' differ from RowCount and ColumnCount. Rows or columns without a style are sized as AutoSize.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_SampleDate As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctxShowMoreInfo_VVL As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuInfo_VVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditLibraryVVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_VVL_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetUpRange As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSelectedItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDowngrageToDate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDowngrageToMonth As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl_Q As System.Windows.Forms.TabControl
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents tabActions As System.Windows.Forms.TabPage
    Friend WithEvents Panel_Q_Middle As System.Windows.Forms.Panel
    ''' <summary>
    ''' Docked controls are laid out starting from the end of their parent's Controls collection and
    ''' moving toward its start. If these panels and splitters share a parent, the order in which
    ''' they are added decides which side each one lands on and which panel each splitter resizes.
    ''' </summary>
    Friend WithEvents Splitter8 As System.Windows.Forms.Splitter
    Friend WithEvents Panel_Q_Left As System.Windows.Forms.Panel
    Friend WithEvents Panel_Q_Right As System.Windows.Forms.Panel
    Friend WithEvents Splitter9 As System.Windows.Forms.Splitter
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnQuickFixLevel2 As System.Windows.Forms.Button
    Friend WithEvents cmnuInfo_Q_DB As System.Windows.Forms.MenuItem
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' TextChanged is raised on every keystroke and on every assignment to Text, so work done in a
    ''' handler for it runs once per character typed. Text never returns Nothing for a TextBox.
    ''' </summary>
    Friend WithEvents txtDefaultNDSymbolUsedInQuaifier As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedItem is Nothing and SelectedIndex is -1 when no entry is selected, so code reading
    ''' either has to allow for that case. Removing the selected item from Items also clears the
    ''' selection and raises SelectedIndexChanged.
    ''' </summary>
    Friend WithEvents lstPresetQDL As System.Windows.Forms.ListBox
    Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
    Friend WithEvents ctxEdit_QualifierList As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAddNewQ As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReAssignQList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuInfo_QList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_Q_List As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupQ_List As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveQ As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClearQList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTransferQList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' SourceControl on a ContextMenuStrip gives the control the menu was opened on. This lets one
    ''' strip serve several labels, and a handler can act on whichever label was right-clicked
    ''' instead of on a fixed one.
    ''' </summary>
    Friend WithEvents ctxLabelSimple As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuOpenFileSimple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuOpenFolerSimple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuNH As System.Windows.Forms.MenuItem
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Pego is the ProEssentials graph control. Setting its data or properties in code does not
    ''' redraw the chart by itself; the library's reinitialize functions have to run before the
    ''' changes show. PegoLocation, PegoParameter and PegoAll below are the same control type, each
    ''' holding its own data and settings.
    ''' </summary>
    Friend WithEvents PegoHistogram As Gigasoft.ProEssentials.Pego
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetField_Parameter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetField_SampleDate As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' CheckedChanged is raised when code assigns Checked as well as when the user clicks, so
    ''' setting a saved value at load time also runs the handler. With ThreeState off, CheckState
    ''' moves only between Checked and Unchecked.
    ''' </summary>
    Friend WithEvents chkKeepNewer As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetField_SampleLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetField_CAS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetField_Unit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetField_Medium As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRoundAction As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowStatistics As System.Windows.Forms.MenuItem
    Friend WithEvents lnkPotentialOverlaps As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Each change to a TableLayoutPanel, or to a panel nested inside it, can trigger a full layout
    ''' pass. Wrapping bulk changes in SuspendLayout and ResumeLayout on the outer panel reduces
    ''' them to a single pass when layout resumes.
    ''' </summary>
    Friend WithEvents TableLayoutPanel_DataChecker_OverAll As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl_dataChecker_savedActions As System.Windows.Forms.TabControl
    Friend WithEvents tabSimple As System.Windows.Forms.TabPage
    Friend WithEvents tabDataCheckerMoreOptions As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_DataChecker_Insider As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtActionInDetails As System.Windows.Forms.TextBox
    Friend WithEvents cboActionGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cboActionSingle As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnRunSavedAction As System.Windows.Forms.Button
    Friend WithEvents btnOpenSavedActionTemplate As System.Windows.Forms.Button
    Friend WithEvents lnkSaveOperation As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' This field is not WithEvents, so no Handles clause can bind to the referenced form's events.
    ''' Handlers attached with AddHandler stay attached until RemoveHandler runs. While attached,
    ''' the referenced form holds a reference back to this form and keeps it reachable.
    ''' </summary>
    Private frmReportParent As System.Windows.Forms.Form
    ''' <summary>
    ''' Windows Forms controls may only be used on the thread that created their handles. Any code
    ''' running on this thread that updates ProgressBar1, StatusBar1 or any other control of this
    ''' form has to go through Invoke or BeginInvoke.
    ''' </summary>
    Private trdProgressFromParent As System.Threading.Thread
    ''' <summary>
    ''' Components that are not controls, such as ToolTip1, ErrorProvider1, HelpProvider1 and
    ''' ImageList1, are not in the form's Controls collection, so they are not disposed through it.
    ''' The usual designer pattern registers them in this container so the form's Dispose can
    ''' release them.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Before a tab change, the Selecting event is raised, and setting e.Cancel there keeps the
    ''' current tab. SelectedIndexChanged is raised only after a change has happened, including one
    ''' made by code assigning SelectedIndex or SelectedTab.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' A form shown with Show is disposed when closed, while one shown with ShowDialog is only
    ''' hidden and must be disposed by its caller. If this button is the form's CancelButton, Esc
    ''' clicks it, and a DialogResult set on it closes a modal form without any Click handler.
    ''' </summary>
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tabParameter As System.Windows.Forms.TabPage
    Friend WithEvents tabResult As System.Windows.Forms.TabPage
    Friend WithEvents lblPath_P As System.Windows.Forms.Label
    Friend WithEvents lblPath_L As System.Windows.Forms.Label
    Friend WithEvents tabFinalize As System.Windows.Forms.TabPage
    ''' <summary>
    ''' One dialog instance serves every open, and SaveFileDialog1 serves every save. FileName,
    ''' Filter and InitialDirectory therefore carry over from the previous call unless they are set
    ''' again before ShowDialog.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSetLib_L As System.Windows.Forms.Button
    ''' <summary>
    ''' AppendText adds to the end and keeps the existing content and formatting. Assigning Text or
    ''' Rtf replaces everything, including colors. SelectionColor and SelectionFont apply to the
    ''' current selection, so a line that should be colored needs the caret at the end before that
    ''' line is appended.
    ''' </summary>
    Friend WithEvents rtfLog As System.Windows.Forms.RichTextBox
    Friend WithEvents btnSaveLog As System.Windows.Forms.Button
    Friend WithEvents btnResult As System.Windows.Forms.Button
    ''' <summary>
    ''' Items holds objects and shows each one's ToString unless DisplayMember is set. With Sorted
    ''' on, every Add reorders the list by display text, so an index taken before an Add can point
    ''' to a different entry afterwards.
    ''' </summary>
    Friend WithEvents lstLocationFromLib As System.Windows.Forms.ListBox
    Friend WithEvents grpL_Data As System.Windows.Forms.GroupBox
    Friend WithEvents grpL_Lib As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Switching from one button to another raises CheckedChanged twice, once on the button losing
    ''' its check and once on the button gaining it. A handler shared by a trio should act only when
    ''' sender's Checked is True, or its work runs twice.
    ''' </summary>
    Friend WithEvents optShowAllL_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowML_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowUML_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowUML_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowML_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllL_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents btnRenameL As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Adding many entries one at a time repaints the list after each Add. Calling BeginUpdate
    ''' before the loop and EndUpdate after it limits this to one repaint, and AddRange does the
    ''' same for an array of items.
    ''' </summary>
    Friend WithEvents lstLocationFromDB As System.Windows.Forms.ListBox
    Friend WithEvents ctxShowMoreInfo_Site As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAlias As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuWeb_LocationLib As System.Windows.Forms.MenuItem
    Friend WithEvents ctxShowMoreInfo_Parameter As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOtherNames As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCAS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuWeb_ParameterLib As System.Windows.Forms.MenuItem
    Friend WithEvents ctxShowMoreActions_Site As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxShowMoreActions_Parameter As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDeleteLocationFromDB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents txtSelectedLocationTo As System.Windows.Forms.TextBox
    Friend WithEvents cmnuSiteInfo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents lstSampleDateFromDB As System.Windows.Forms.ListBox
    Friend WithEvents cmnuShowRecordsL As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowRecordsP As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteParameterFromDB As System.Windows.Forms.MenuItem
    Friend WithEvents ctxShowMoreActions_Date As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDeleteSampleDateFromDB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowRecordsD As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' AutoCheck, which is on by default, makes a click check this button and uncheck its siblings.
    ''' With AutoCheck off, code has to set Checked on every button itself, because neither the
    ''' check nor the unchecking of siblings happens automatically.
    ''' </summary>
    Friend WithEvents optShowDataAndTime As System.Windows.Forms.RadioButton
    Friend WithEvents optShowDateOnly As System.Windows.Forms.RadioButton
    Friend WithEvents grpDups As System.Windows.Forms.GroupBox
    Friend WithEvents btnShowDups As System.Windows.Forms.Button
    Friend WithEvents lblLogPath As System.Windows.Forms.Label
    Friend WithEvents lblDBPath As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lstQualifierFromLib As System.Windows.Forms.ListBox
    Friend WithEvents ctxShowMoreActions_Qualifier As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' OverwritePrompt is on by default and asks the user before an existing file is replaced.
    ''' ShowDialog returns DialogResult.OK only when a name was accepted, so code should test that
    ''' result before using FileName.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' SelectedItems and SelectedIndices change as entries are removed. Code that moves selected
    ''' entries between this list and lstAllFieldsForDupsChecking has to loop over a copy, or over
    ''' indices from the highest down, so that no entry is skipped and the loop does not fail
    ''' partway.
    ''' </summary>
    Friend WithEvents lstSelectedFields As System.Windows.Forms.ListBox
    Friend WithEvents lstAllFieldsForDupsChecking As System.Windows.Forms.ListBox
    Friend WithEvents btnShowAllData As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents optTextResult As System.Windows.Forms.RadioButton
    Friend WithEvents optNumericResult As System.Windows.Forms.RadioButton
    Friend WithEvents btnShowResultWithErrorCheck As System.Windows.Forms.Button
    ''' <summary>
    ''' SetToolTip keeps one text per control, and a second call for the same control replaces the
    ''' earlier text. Controls created at run time get no tip until SetToolTip is called for them.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblRenaming_D As System.Windows.Forms.Label
    Friend WithEvents txtSelectSampleDateTo As System.Windows.Forms.TextBox
    Friend WithEvents btnRenameD As System.Windows.Forms.Button
    Friend WithEvents chkDupsWithNoNulls As System.Windows.Forms.CheckBox
    Friend WithEvents grpP_Lib As System.Windows.Forms.GroupBox
    Friend WithEvents optShowUMP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowALLP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents lstParameterFromLib As System.Windows.Forms.ListBox
    Friend WithEvents lblRenaming_P As System.Windows.Forms.Label
    Friend WithEvents txtSelectedParameterTo As System.Windows.Forms.TextBox
    Friend WithEvents btnRenameP As System.Windows.Forms.Button
    Friend WithEvents grpP_Data As System.Windows.Forms.GroupBox
    Friend WithEvents optShowUMP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents lstParameterFromDB As System.Windows.Forms.ListBox
    Friend WithEvents btnRefreshFromDB As System.Windows.Forms.Button
    Friend WithEvents cmnuCASfromDB As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optFirst1000 As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkReadonly As System.Windows.Forms.CheckBox
    Friend WithEvents lblSampleLocation As System.Windows.Forms.Label
    Friend WithEvents cboGraphLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblParameter As System.Windows.Forms.Label
    Friend WithEvents cboGraphParameter As System.Windows.Forms.ComboBox
    Friend WithEvents PegoLocation As Gigasoft.ProEssentials.Pego
    Friend WithEvents PegoParameter As Gigasoft.ProEssentials.Pego
    Friend WithEvents PegoAll As Gigasoft.ProEssentials.Pego
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboGraphLocationAll As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboGraphParameterAll As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboSelectField As System.Windows.Forms.ComboBox
    Friend WithEvents cmnuDeleteQualifierFromDB As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowRecordsQ As System.Windows.Forms.MenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboSelectDetectionLimit As System.Windows.Forms.ComboBox
    Friend WithEvents lblRenaming_Q As System.Windows.Forms.Label
    Friend WithEvents btnInsertQualifier As System.Windows.Forms.Button
    Friend WithEvents btnOpenQ As System.Windows.Forms.Button
    Friend WithEvents cmnuSetND As System.Windows.Forms.MenuItem
    Friend WithEvents txtQualifierAssigned As System.Windows.Forms.TextBox
    Friend WithEvents txtSelectedQualifierTo As System.Windows.Forms.TextBox
    Friend WithEvents btnRenameQ As System.Windows.Forms.Button
    Friend WithEvents chkKeepCAS As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' HelpProvider attaches help to each control through SetHelpString, SetHelpKeyword and
    ''' SetShowHelp. F1 on a focused control shows that control's help only while ShowHelp is on for
    ''' it, and the SetHelpString and SetHelpKeyword calls turn it on.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents chkCompare_P As System.Windows.Forms.CheckBox
    Friend WithEvents cboDefaultDL As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbxPreViewOrder As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ctxShowMoreActions_Unit As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents lblHiddenCas As System.Windows.Forms.Label
    Friend WithEvents lblSelectedParameterFrom As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls that show these images refer to them by ImageIndex or ImageKey. Inserting or
    ''' removing an image shifts the indices that other controls depend on, while keys stay valid.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblSelectedLocationFrom As System.Windows.Forms.Label


#End Region
#Region "Global Variables"
    ''' <summary>
    ''' Boolean fields start as False when the form is created. This flag, m_blnGoBack,
    ''' m_blnKeepExtra and the initialization and load flags below all read False until code sets
    ''' them.
    ''' </summary>
    Private blnUserFinalQaCommit As Boolean
    Private m_blnGoBack As Boolean

    Private m_blnKeepExtra As Boolean


    ''' <summary>
    ''' Option Compare Text at the top of this file makes =, &lt;&gt;, &lt;, &gt;, Like, InStr and
    ''' StrComp without an explicit mode compare strings here without regard to case, so "CAS" =
    ''' "cas" is True in this file. String.Equals, String.Compare and Dictionary lookups do not
    ''' follow this option, and other partial files of frmReport follow their own Option Compare
    ''' setting.
    ''' </summary>
    Private ReservedFields As String


    Private blnHistrogramInitilized As Boolean
    Private blnGraphResultInitilized As Boolean

    Private blnUnitAndMediumInitialized As Boolean

    Private blnDataCheckerSavedFileInitialized As Boolean
    Private blnLoadFinished As Boolean
    ' value of database . result last changed time stamp
    Private datTimeStampWhenDataFromDBChanged As DateTime


    Private blnQualifierChecked As Boolean
    Private blnOpenVVLTemplateAsMetaTemplate As Boolean

    ''' <summary>
    ''' Shared fields hold one value for the whole application, not one per form. Every frmReport
    ''' instance and every other class read and write the same string, and opening a new frmReport
    ''' does not reset it. Both start as Nothing.
    ''' </summary>
    Public Shared strDefaultGraphicResultValue As String
    Public Shared strDefaultDetectionLimit As String


    ''' <summary>
    ''' A Const is a compile-time value that cannot change at run time. It can be used where a
    ''' constant expression is required, such as a Case label or an array bound. This one is below
    ''' cint_BigNumberForDateTheHighestLimit, 2000 against 5000.
    ''' </summary>
    Private Const cint_BigNumberForDate As Integer = 2000
    Private Const cint_BigNumberForDateTheHighestLimit As Integer = 5000
    Private blnShowAllDateTime As Boolean


    ''' <summary>
    ''' These counters start at 0. Adding past Integer.MaxValue, 2,147,483,647, throws
    ''' OverflowException unless integer overflow checks are turned off for the project.
    ''' </summary>
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

#End Region

End Class
