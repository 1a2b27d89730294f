Option Compare Text

Imports EltaTix

Module modSystem_ValiTest
    '*****Notes*****
    'Original Local copy of ini before changes saved:
    'Data Validation Library: D:\EVT_Debug\Templates\ParameterDemo.xml
    'Location Library: D:\EVT_Debug\Templates\LocationDemo.xml
    'Log Directory: D:\EVT_Debug\Log
    'Global Dictonary: C:\My Documents\OBVIRO\System\ValiTest.dic
    'Configuration: C:\My Documents\OBVIRO\System\ValiTest.act

    Public g_blnActive As Boolean
    Public g_strSystemUserName As String
    Public EPI_ProductName_VT As String = "OBVIRO"
    Public g_objDbConnString As New clsConnectionOleDB
    Public gValiTestConst As New clsConstent
    Public g_strProjectName As String
    Public g_MySimpleReg As New clsObviroSimpleReg
    Public g_objAiFolder As New clsAiFolder
    Public g_strApplPath As String
    Public g_strMyDocumentFolder As String
    Public g_strUserTempFolder As String
    Public g_blnOpenAsDll As Boolean = False
    Public g_blnOpenAsQA As Boolean = False 'as of Nov 13, 2007
    Public g_blnOpenAsQueryResultQA As Boolean = False 'as of Nov 15, 2007
    Public g_blnSkipScanDB As Boolean = False 'as of Nov 13, 2007, as of Apr 27, 2009 changed to false for SE month
    ''' <summary>
    ''' Set to "" at declaration and changed only by callers outside this module.
    ''' </summary>
    Public g_strPredefinedFinalDBPath As String = "" 'as of Nov 13, 2007
    Public g_strOutsideCallConfugyrationTemplate As String = "" 'as of Nov 13, 2007
    Public g_strOutsidePredefinedLogFilePath As String = "" 'as of Jan 15, 2009
    Public g_blnUserQAQC_RequiresRefresh As Boolean = False 'Nov 17,2007, set as public in case its form got closed
    Public g_blnUserImport_RequiresRefresh As Boolean = False 'Nov 17,2007, set as public in case its form got closed
    Public g_strValiTestFixedWorkingPath As String
    '===============================================
    'Below are public variables for setup process
    '===============================================
    Public g_blnStartNew As Boolean   '; start setup from the beginning
    Public g_blnUserRevisitedPreOpenWindow As Boolean   '; as of Jan 22, 2010; remember if the user had already been in the preopen screen, so it would not start over again
    Public g_SelectedIndex1 As Integer
    Public g_SelectedIndex2 As Integer
    '=========================================================================
    'Below are public variables for SE February 2013 month-end
    '=========================================================================
    Public RunningAsSE As Boolean = False 'Note: set as false as of 2013 June

    Public g_RunAutoPilot As AutoPilot
    Public g_BackupPilot As AutoPilot
    Public g_RangeAutoPilot As AutoPilot
    Public g_HeaderAutoPilot As AutoPilot
    Public g_FieldAutoPilot As AutoPilot
    Public g_CalculationAutoPilot As AutoPilot

    ''' <summary>
    ''' Slots: 0 Parameter Library, 1 Location Library, 2 log directory, 3 dictionary, 4 temp-bin
    ''' size as text, 5 default database, 6 saved actions file. Slot 6 is set only through
    ''' ResetActionTemplateFile. The bound 6 gives seven elements.
    ''' </summary>
    Public g_strINIOriginals(6) As String
    ''' <summary>
    ''' Slots: 0 data, 1 location, 2 layer, 3 limits, 4 valid value list templates. Slot 5 is always
    ''' set to "" and is never written to the ini.
    ''' </summary>
    Public g_strTemplatePath(5) As String
    Public g_aAllFiles As New ArrayList
    Public g_aAllToDoFiles As New ArrayList

    'Define Fixed Obviro Field Name
    Public astrReservedField_tData() As String    'as above as of Nov 19, 2006
    Public astrReservedFieldTranslated_tData() As String   'Truely reserved at the end for greeting with software
    Public astrReservedField_tblLocation() As String   'as above as of Nov 19, 2006
    Public astrReservedFieldTranslated_tblLocation() As String     'Truely reserved at the end for greeting with software
    Public astrReservedField_tblLayer() As String
    Public astrReservedFieldTranslated_tblLayer() As String
    Public astrReservedField_tblLimits() As String
    Public astrReservedFieldTranslated_tblLimits() As String
    Public astrReservedField_tblVVL() As String
    Public astrReservedFieldTranslated_tblVVL() As String

    ''' <summary>
    ''' Every name reserved for tData in InitializeReservedObviroFieldsOfTdata also appears in this
    ''' list of 54 names.
    ''' </summary>
    Public astrFixedFieldName() As String = {"ID", "SampleDate", "SampledBy", "SampleLocation", "FieldSampleID", "Parameter", "Units", "TextResult", "NumericResult", "GraphicResult", _
                                             "DetectionLimit", "Medium", "SampBegDepth", "SampEndDepth", "Modifier", "CustomFlag", "Laboratory", "LabSampID", "PrepType", "AnalysisDate", _
                                             "ExtractedDate", "ReceivedDate", "Instrument", "AnalysisType", "Method", "CAS", "Qualifier", "DilFactor", "RDL", "PQL", _
                                             "TotalOrDissolved", "ReportableResult", "ResultError", "PercentageMoisture", "QCSpikeAdded", "QCSpikeRemoved", "QCSpikeRecovered", "SDG", "LotID", "BatchID", _
                                             "ValidationDate", "ValidatedBy", "PreValidationFlag", "PreValidationResult", "Source", "OriginalUnits", "ReportDate", "Comment", "LogDateTime", "CustomDate", _
                                             "CustomNumber1", "CustomNumber2", "CustomText1", "CustomText2"}

    ''' <summary>
    ''' Fills the module-wide paths and reserved field arrays. Run it before ReadAndFillSystemINI or
    ''' ResetActionTemplateFile, because both build their default paths from g_strApplPath and
    ''' g_strMyDocumentFolder. Any exception stops the remaining steps, so the reserved arrays after
    ''' the failing step stay Nothing.
    ''' </summary>
    Public Sub SystemInitialize()
        'call this sub from mdi show to track selection return
        Try
            g_strApplPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            g_strMyDocumentFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            If System.IO.Directory.Exists(g_strMyDocumentFolder) = False Then
                g_strMyDocumentFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                If System.IO.Directory.Exists(g_strMyDocumentFolder) = False Then
                    MsgBox("Environment.SpecialFolder.Personal Folder Error: " & System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & vbCrLf & _
                            "Environment.SpecialFolder.MyDocuments Folder Error: " & System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
                    ' With "C:" the temp folder becomes "C:\OBVIRO\Temp" and the default working
                    ' path becomes "C:\OBVIRO\Projects".
                    g_strMyDocumentFolder = "C:" 'absolute fail, have to use this resort
                End If
            End If
            '*as of Oct 23, 2008
            g_strUserTempFolder = g_strMyDocumentFolder & "\OBVIRO\Temp"
            If System.IO.Directory.Exists(g_strUserTempFolder) = False Then
                ' CreateDirectory also creates the missing OBVIRO parent folder.
                System.IO.Directory.CreateDirectory(g_strUserTempFolder)
            End If
            '===========================================================
            If Len(System.Environment.UserName) <> 0 Then
                g_strSystemUserName = System.Environment.UserName
            Else
                ' An empty Windows user name is replaced so later code never gets an empty user
                ' name.
                g_strSystemUserName = "Debugger"
            End If
            g_objAiFolder.InitializeAllInfo()
            '=====================================================================
            'ValiTest Fixed Working Path
            '=====================================================================
            If Len(g_strValiTestFixedWorkingPath) = 0 Or System.IO.Directory.Exists(g_strValiTestFixedWorkingPath) = False Then
                g_strValiTestFixedWorkingPath = g_strMyDocumentFolder & "\OBVIRO\Projects"
                If System.IO.Directory.Exists(g_strValiTestFixedWorkingPath) = False Then
                    System.IO.Directory.CreateDirectory(g_strValiTestFixedWorkingPath)
                End If
            End If
            '=====================================================================
            'Product Registration System
            '=====================================================================
            g_MySimpleReg.CompanyName = "OBVIRO"
            g_MySimpleReg.ProductName = "ValiTest"
            g_MySimpleReg.SecrectRegName = "EVT"
            g_MySimpleReg.SetRegGeneral()
            ' Each reserved list is built before its translated counterpart.
            InitializeReservedObviroFieldsOfTdata()
            ' An empty path makes each user-field initializer fall back to the built-in names, so
            ' the translated arrays start equal to the reserved ones.
            InitializeReservedUserFieldsOfTdata("")
            InitializeReservedObviroFieldsOfLocation()
            InitializeReservedUserFieldsOfLocation("")
            InitializeReservedObviroFieldsOfLayer()
            InitializeReservedUserFieldsOfLayer("")
            InitializeReservedObviroFieldsOfLimits()
            InitializeReservedUserFieldsOfLimits("")
            InitializeReservedObviroFieldsOfVVL()
            InitializeReservedUserFieldsOfVVL("")
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds only the reserved field arrays. Folders, user name and working path are not
    ''' touched, so SystemInitialize must already have run when those are needed. An existing
    ''' configuration path leaves every translated array as it was.
    ''' </summary>
    Public Sub SystemInitializeFromOutside(ByVal strGivenConfigurationPath As String)
        'call this sub from given path
        Try
            InitializeReservedObviroFieldsOfTdata()
            InitializeReservedUserFieldsOfTdata(strGivenConfigurationPath)
            InitializeReservedObviroFieldsOfLocation()
            InitializeReservedUserFieldsOfLocation(strGivenConfigurationPath)
            InitializeReservedObviroFieldsOfLayer()
            InitializeReservedUserFieldsOfLayer(strGivenConfigurationPath)
            InitializeReservedObviroFieldsOfLimits()
            InitializeReservedUserFieldsOfLimits(strGivenConfigurationPath)
            InitializeReservedObviroFieldsOfVVL()
            InitializeReservedUserFieldsOfVVL(strGivenConfigurationPath)
            ' The report opened from outside reads no ValiTest.ini: its actions file is the mode's one.
            If Len(g_strINIOriginals(6)) = 0 Then ResetActionTemplateFile()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedObviroFieldsOfTdata()
        Try
            ' The bound 19 gives twenty names. A new reserved name needs the bound raised here and
            ' in InitializeReservedUserFieldsOfTdata.
            ReDim astrReservedField_tData(19)
            astrReservedField_tData(0) = "ID"
            astrReservedField_tData(1) = "SampleDate"
            astrReservedField_tData(2) = "SampleLocation"
            astrReservedField_tData(3) = "Parameter"
            astrReservedField_tData(4) = "TextResult"
            astrReservedField_tData(5) = "Medium"
            astrReservedField_tData(6) = "Units"
            astrReservedField_tData(7) = "CAS"
            astrReservedField_tData(8) = "Qualifier"
            astrReservedField_tData(9) = "GraphicResult"
            astrReservedField_tData(10) = "NumericResult"
            '*as of Aug 17, 2010
            astrReservedField_tData(11) = "DetectionLimit"
            astrReservedField_tData(12) = "RDL"
            astrReservedField_tData(13) = "PQL"
            astrReservedField_tData(14) = "Modifier"
            '*as of Aug 14, 2010
            astrReservedField_tData(15) = "Source"
            '=================================================================================
            'ADD THE 4 fields for query QA purpose
            '=================================================================================
            astrReservedField_tData(16) = "CustomFlag"
            astrReservedField_tData(17) = "SampBegDepth"
            astrReservedField_tData(18) = "SampEndDepth"
            astrReservedField_tData(19) = "ReportDate" 'as of Sept 13, 2013
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedUserFieldsOfTdata(ByVal strGivenTemplatePath As String)
        'yes, use the formal version as the first priority
        'As of June 28, 2019, let it be if the given template cannot be validated
        Try
            '================================================================================================================================
            'Note: If Then (v.1.60), order is important, put condition likely to be true first, otherwise the logic goes to less likely first
            '================================================================================================================================
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 OrElse System.IO.File.Exists(strGivenTemplatePath) = False Then
                ' Only an empty, Nothing or missing template path rebuilds the array from the
                ' built-in names. When the file exists, the array keeps whatever it held before.
                ReDim astrReservedFieldTranslated_tData(19)
                astrReservedFieldTranslated_tData(0) = "ID"
                astrReservedFieldTranslated_tData(1) = "SampleDate"
                astrReservedFieldTranslated_tData(2) = "SampleLocation"
                astrReservedFieldTranslated_tData(3) = "Parameter"
                astrReservedFieldTranslated_tData(4) = "TextResult"
                astrReservedFieldTranslated_tData(5) = "Medium"
                astrReservedFieldTranslated_tData(6) = "Units"
                astrReservedFieldTranslated_tData(7) = "CAS"
                astrReservedFieldTranslated_tData(8) = "Qualifier"
                astrReservedFieldTranslated_tData(9) = "GraphicResult"
                astrReservedFieldTranslated_tData(10) = "NumericResult"
                '*as of Aug 17, 2010
                astrReservedFieldTranslated_tData(11) = "DetectionLimit"
                astrReservedFieldTranslated_tData(12) = "RDL"
                astrReservedFieldTranslated_tData(13) = "PQL"
                astrReservedFieldTranslated_tData(14) = "Modifier"
                '*as of Aug 14, 2010
                astrReservedFieldTranslated_tData(15) = "Source"
                '=================================================================================
                'ADD THE 4 fields for query QA purpose
                '=================================================================================
                astrReservedFieldTranslated_tData(16) = "CustomFlag"
                astrReservedFieldTranslated_tData(17) = "SampBegDepth"
                astrReservedFieldTranslated_tData(18) = "SampEndDepth"
                astrReservedFieldTranslated_tData(19) = "ReportDate" 'as of Sept 13, 2013
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedObviroFieldsOfLocation()
        Try
            ReDim astrReservedField_tblLocation(3)
            astrReservedField_tblLocation(0) = "ID"
            astrReservedField_tblLocation(1) = "SiteID"
            astrReservedField_tblLocation(2) = "EastCoordinate"
            astrReservedField_tblLocation(3) = "NorthCoordinate"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedUserFieldsOfLocation(ByVal strGivenTemplatePath As String)
        'yes, use the formal version as the first priority
        Try
            '================================================================================================================================
            'Note: If Then (v.1.60), order is important, put condition likely to be true first, otherwise the logic goes to less likely first
            '================================================================================================================================
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 OrElse System.IO.File.Exists(strGivenTemplatePath) = False Then
                ReDim astrReservedFieldTranslated_tblLocation(3)
                astrReservedFieldTranslated_tblLocation(0) = "ID"
                astrReservedFieldTranslated_tblLocation(1) = "SiteID"
                astrReservedFieldTranslated_tblLocation(2) = "EastCoordinate"
                astrReservedFieldTranslated_tblLocation(3) = "NorthCoordinate"
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedObviroFieldsOfLayer()
        Try
            ReDim astrReservedField_tblLayer(3)
            astrReservedField_tblLayer(0) = "ID"
            astrReservedField_tblLayer(1) = "SiteID"
            astrReservedField_tblLayer(2) = "LayerTop"
            astrReservedField_tblLayer(3) = "LayerBottom"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedUserFieldsOfLayer(ByVal strGivenTemplatePath As String)
        'yes, use the formal version as the first priority
        Try
            '================================================================================================================================
            'Note: If Then (v.1.60), order is important, put condition likely to be true first, otherwise the logic goes to less likely first
            '================================================================================================================================
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 OrElse System.IO.File.Exists(strGivenTemplatePath) = False Then
                ReDim astrReservedFieldTranslated_tblLayer(3)
                astrReservedFieldTranslated_tblLayer(0) = "ID"
                astrReservedFieldTranslated_tblLayer(1) = "SiteID"
                astrReservedFieldTranslated_tblLayer(2) = "LayerTop"
                astrReservedFieldTranslated_tblLayer(3) = "LayerBottom"
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedObviroFieldsOfLimits()
        Try
            ReDim astrReservedField_tblLimits(6)
            astrReservedField_tblLimits(0) = "ID"
            astrReservedField_tblLimits(1) = "Regulation"
            astrReservedField_tblLimits(2) = "Parameter"
            astrReservedField_tblLimits(3) = "Units"
            astrReservedField_tblLimits(4) = "Medium"
            astrReservedField_tblLimits(5) = "Limit"
            astrReservedField_tblLimits(6) = "CAS" 'as of July 1, 2011, add CAS
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedUserFieldsOfLimits(ByVal strGivenTemplatePath As String)
        'yes, use the formal version as the first priority
        Try
            '================================================================================================================================
            'Note: If Then (v.1.60), order is important, put condition likely to be true first, otherwise the logic goes to less likely first
            '================================================================================================================================
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 OrElse System.IO.File.Exists(strGivenTemplatePath) = False Then
                ReDim astrReservedFieldTranslated_tblLimits(6)
                astrReservedFieldTranslated_tblLimits(0) = "ID"
                astrReservedFieldTranslated_tblLimits(1) = "Regulation"
                astrReservedFieldTranslated_tblLimits(2) = "Parameter"
                astrReservedFieldTranslated_tblLimits(3) = "Units"
                astrReservedFieldTranslated_tblLimits(4) = "Medium"
                astrReservedFieldTranslated_tblLimits(5) = "Limit"
                '*as of July 1, 2011, add CAS
                astrReservedFieldTranslated_tblLimits(6) = "CAS"
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedObviroFieldsOfVVL()
        Try
            ReDim astrReservedField_tblVVL(4)
            astrReservedField_tblVVL(0) = "ID"
            astrReservedField_tblVVL(1) = "FieldTableName"
            astrReservedField_tblVVL(2) = "FieldName"
            astrReservedField_tblVVL(3) = "FieldValidValue"
            astrReservedField_tblVVL(4) = "FieldDataFormat"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InitializeReservedUserFieldsOfVVL(ByVal strGivenTemplatePath As String)
        'yes, use the formal version as the first priority
        Try
            '================================================================================================================================
            'Note: If Then (v.1.60), order is important, put condition likely to be true first, otherwise the logic goes to less likely first
            '================================================================================================================================
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 OrElse System.IO.File.Exists(strGivenTemplatePath) = False Then
                ReDim astrReservedFieldTranslated_tblVVL(4)
                astrReservedFieldTranslated_tblVVL(0) = "ID"
                astrReservedFieldTranslated_tblVVL(1) = "FieldTableName"
                astrReservedFieldTranslated_tblVVL(2) = "FieldName"
                astrReservedFieldTranslated_tblVVL(3) = "FieldValidValue"
                astrReservedFieldTranslated_tblVVL(4) = "FieldDataFormat"
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '==================================================================================================
    'from here on are all about ini
    '==================================================================================================
    Public Function ReadAndFillSystemINI(ByVal strGivenIniPath As String, ByVal blnGivenShowMessage As Boolean, ByRef strReturnedErrMessage As String, ByVal blnGivenFromOutside As Boolean) As Boolean
        ' Create an instance of StreamReader to read from a file.
        Dim objStreamReader As System.IO.StreamReader
        Dim strLine As String
        Dim strParsingSysLibPath As String
        Dim strParsingSysLocPath As String
        Dim strParsingDictoryPath As String
        Dim strParsingSysAuditPath As String
        Dim strParsingSysLogPath As String
        Dim strParsingTempBinSize As String
        Dim strParsingDefaultTemplateDB As String
        Dim strParsingTemplateTableData As String
        Dim strParsingTemplateTableLocation As String
        Dim strParsingTemplateTableLayer As String
        Dim strParsingTemplateTableLimits As String
        Dim strParsingTemplateTableValidValueList As String
        Dim strErr As String
        '=====================================================================
        'Default Paths
        '=====================================================================
        Try
            'initialized the vars to avoid false positives...
            strParsingSysLibPath = ""
            strParsingSysLocPath = ""
            strParsingDictoryPath = ""
            strParsingSysAuditPath = ""
            strParsingSysLogPath = ""
            strParsingTempBinSize = ""
            strParsingDefaultTemplateDB = ""
            strParsingTemplateTableData = ""
            strParsingTemplateTableLocation = ""
            strParsingTemplateTableLayer = ""
            strParsingTemplateTableLimits = ""
            strParsingTemplateTableValidValueList = ""
            strErr = ""
            '=============================================================================================
            If System.IO.File.Exists(strGivenIniPath) = False Then
                strReturnedErrMessage = "The system file ValiTest.ini is missing, will use all defaults instead."
                If blnGivenShowMessage Then MessageBox.Show("The system file ValiTest.ini is missing, will use all defaults instead.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                g_strINIOriginals(0) = g_strApplPath & "\Templates\ParameterDemo.xml"
                If System.IO.File.Exists(g_strINIOriginals(0)) = False Then g_strINIOriginals(0) = "Empty, error!"
                g_strINIOriginals(1) = g_strApplPath & "\Templates\LocationDemo.xml"
                If System.IO.File.Exists(g_strINIOriginals(1)) = False Then g_strINIOriginals(1) = "Empty, error!"
                g_strINIOriginals(2) = g_strApplPath & "\Log"
                If System.IO.Directory.Exists(g_strINIOriginals(2)) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(g_strINIOriginals(2))
                    Catch Excpt As Exception
                        'Threre is validation here as of Nov 19, 2008 to see is the given log within the write permition area in vista
                        'after all, this will not cause a big deal if it is not here
                        g_strINIOriginals(2) = g_strApplPath ' don't need to check, there must have one to call this sub
                    End Try
                End If
                g_strINIOriginals(3) = g_strMyDocumentFolder & "\OBVIRO\System\ValiTest.dic"
                g_strINIOriginals(4) = "500"
                g_strINIOriginals(5) = "" 'as of Aug 9, 2013
                ResetActionTemplateFile("", False)
                'if missing all of them, then take this as a new start
                g_strTemplatePath(0) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_DATA.xml"
                g_strTemplatePath(1) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LOC.xml"
                g_strTemplatePath(2) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LAYER.xml"
                g_strTemplatePath(3) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LIMITS.xml"
                g_strTemplatePath(4) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_VVL.xml"
                g_strTemplatePath(5) = "" 'as of Aug 14, 2010 for SourceLabParam
                ' This runs after ResetActionTemplateFile has set slot 6, because the writer reads
                ' slot 6.
                WriteBackSystemINI(strGivenIniPath)
                Return False
            End If
            Try
                objStreamReader = System.IO.File.OpenText(strGivenIniPath)
                ' Reads to the end of the file. Lines without a known label are ignored.
                While objStreamReader.Peek <> -1
                    strLine = objStreamReader.ReadLine()
                    'NOTE: Change this rules has not much to do rather than appearence
                    If InStr(strLine, "Parameter Library:", CompareMethod.Text) Then
                        ' The value starts two characters past the end of the label, which skips
                        ' the colon and the one space WriteBackSystemINI writes after it, so the
                        ' label must start the line. For "Dictionary: D:\x.dic" the label is 11
                        ' characters long, so Mid starts at 13 and returns "D:\x.dic". "Saved
                        ' Actions: " with nothing after it gives "". If a label appears on several
                        ' lines, the last one wins.
                        strParsingSysLibPath = Mid(strLine, Len("Parameter Library:") + 2)
                    End If
                    If InStr(strLine, "Location Library:", CompareMethod.Text) Then
                        strParsingSysLocPath = Mid(strLine, Len("Location Library:") + 2)
                    End If
                    If InStr(strLine, "Dictionary:", CompareMethod.Text) Then
                        strParsingDictoryPath = Mid(strLine, Len("Dictionary:") + 2)
                    End If
                    If InStr(strLine, "Saved Actions:", CompareMethod.Text) Then 'as of Nov 12, 2007
                        strParsingSysAuditPath = Mid(strLine, Len("Saved Actions:") + 2)
                    End If
                    If InStr(strLine, "Validation Log file directory:", CompareMethod.Text) Then
                        strParsingSysLogPath = Mid(strLine, Len("Validation Log file directory:") + 2)
                    End If
                    If InStr(strLine, "Temp-Bin Auto-clean size:", CompareMethod.Text) Then '*as of Oct 23, 2008, clean up Temp folder, make in configuration
                        strParsingTempBinSize = Mid(strLine, Len("Temp-Bin Auto-clean size:") + 2)
                    End If
                    If InStr(strLine, "Default OBVIRO database:", CompareMethod.Text) Then '*as of Sep 9, 2012, take out vb6 screen
                        strParsingDefaultTemplateDB = Mid(strLine, Len("Default OBVIRO database:") + 2)
                    End If
                    If InStr(strLine, "Default Table Data Definition template:", CompareMethod.Text) Then
                        strParsingTemplateTableData = Mid(strLine, Len("Default Table Data Definition template:") + 2)
                    End If
                    If InStr(strLine, "Default Table Location Definition template:", CompareMethod.Text) Then
                        strParsingTemplateTableLocation = Mid(strLine, Len("Default Table Location Definition template:") + 2)
                    End If
                    If InStr(strLine, "Default Table Layer Definition template:", CompareMethod.Text) Then
                        strParsingTemplateTableLayer = Mid(strLine, Len("Default Table Layer Definition template:") + 2)
                    End If
                    If InStr(strLine, "Default Table Limits Definition template:", CompareMethod.Text) Then
                        strParsingTemplateTableLimits = Mid(strLine, Len("Default Table Limits Definition template:") + 2)
                    End If
                    If InStr(strLine, "Default Table ValidValueList Definition template:", CompareMethod.Text) Then
                        strParsingTemplateTableValidValueList = Mid(strLine, Len("Default Table ValidValueList Definition template:") + 2)
                    End If
                End While
                ' When called from outside, slots 0 to 2 keep whatever they already held; the ini
                ' values for those three are read but not applied. Slots 3 to 6 and the template
                ' paths are still set from this file.
                If blnGivenFromOutside = False Then
                    If Len(strParsingSysLibPath) = 0 OrElse System.IO.File.Exists(strParsingSysLibPath) = False Then
                        g_strINIOriginals(0) = g_strApplPath & "\Templates\ParameterDemo.xml"
                        If System.IO.File.Exists(g_strINIOriginals(0)) = False Then
                            ' "Empty, error!" is stored and later written back to the ini. On the
                            ' next read it fails File.Exists, so the default is tried again.
                            g_strINIOriginals(0) = "Empty, error!"
                            ' Each warning is put in front of the earlier ones, so the final text
                            ' lists log, then location, then parameter warnings.
                            strErr = "The Parameter Library is missing or not set yet." & vbCrLf & strErr
                        Else
                            strErr = "The Parameter Library is using the default." & vbCrLf & strErr
                        End If
                    Else
                        g_strINIOriginals(0) = strParsingSysLibPath
                    End If
                End If
                '========================================================================
                'CAUTION: Jan 14, 2009, in printing, a ini pulled out from different place, stupid me, do not want to see the code again!
                '========================================================================
                If blnGivenFromOutside = False Then
                    If Len(strParsingSysLocPath) = 0 Or System.IO.File.Exists(strParsingSysLocPath) = False Then
                        g_strINIOriginals(1) = g_strApplPath & "\Templates\LocationDemo.xml"
                        If System.IO.File.Exists(g_strINIOriginals(1)) = False Then
                            g_strINIOriginals(1) = "Empty, error!"
                            strErr = "The Location Library is missing or not set yet." & vbCrLf & strErr
                        Else
                            strErr = "The Location Library is using the default." & vbCrLf & strErr
                        End If
                    Else
                        g_strINIOriginals(1) = strParsingSysLocPath
                    End If
                End If
                If blnGivenFromOutside = False Then
                    ' Only this path is checked as a folder; the other paths are checked as files.
                    If Len(strParsingSysLogPath) = 0 Or System.IO.Directory.Exists(strParsingSysLogPath) = False Then
                        strErr = "The Validation Log file directory is missing or not set yet, will use default instead." & vbCrLf & strErr
                        g_strINIOriginals(2) = g_strApplPath & "\Log"
                        If System.IO.Directory.Exists(g_strINIOriginals(2)) = False Then
                            Try
                                System.IO.Directory.CreateDirectory(g_strINIOriginals(2))
                            Catch Excpt As Exception
                                'Threre is validation here as of Nov 19, 2008 to see is the given log within the write permition area in vista
                                'after all, this will not cause a big deal if it is not here
                                g_strINIOriginals(2) = g_strApplPath ' don't need to check, there must have one to call this sub
                            End Try
                        End If
                    Else
                        g_strINIOriginals(2) = strParsingSysLogPath
                    End If
                End If
                ' The dictionary falls back to the My Documents default without a warning.
                If Len(strParsingDictoryPath) = 0 Or System.IO.File.Exists(strParsingDictoryPath) = False Then
                    g_strINIOriginals(3) = g_strMyDocumentFolder & "\OBVIRO\System\ValiTest.dic"
                Else
                    g_strINIOriginals(3) = strParsingDictoryPath
                End If
                ' Any text IsNumeric accepts, including signs and decimals, is stored unchanged as
                ' text. Only empty or non-numeric text falls back to "500".
                If Len(strParsingTempBinSize) = 0 Or IsNumeric(strParsingTempBinSize) = False Then '*as of Oct 23, 2008, clean up Temp folder, make in configuration
                    g_strINIOriginals(4) = "500"
                Else
                    g_strINIOriginals(4) = strParsingTempBinSize
                End If
                ' There is no fallback database, so an unset or missing file leaves slot 5 empty.
                If Len(strParsingDefaultTemplateDB) = 0 Or System.IO.File.Exists(strParsingDefaultTemplateDB) = False Then
                    g_strINIOriginals(5) = ""
                Else
                    g_strINIOriginals(5) = strParsingDefaultTemplateDB
                End If
                ' Slot 6 comes from the Saved Actions line through the same rules as a fresh
                ' start. An empty or missing file gives the mode's default action file.
                ResetActionTemplateFile(strParsingSysAuditPath, False)
                '========================================================
                'Get Template Paths
                '========================================================
                If Len(strParsingTemplateTableData) = 0 Or System.IO.File.Exists(strParsingTemplateTableData) = False Then
                    g_strTemplatePath(0) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_DATA.xml"
                Else
                    g_strTemplatePath(0) = strParsingTemplateTableData
                End If
                If Len(strParsingTemplateTableLocation) = 0 Or System.IO.File.Exists(strParsingTemplateTableLocation) = False Then
                    g_strTemplatePath(1) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LOC.xml"
                Else
                    g_strTemplatePath(1) = strParsingTemplateTableLocation
                End If
                If Len(strParsingTemplateTableLayer) = 0 Or System.IO.File.Exists(strParsingTemplateTableLayer) = False Then
                    g_strTemplatePath(2) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LAYER.xml"
                Else
                    g_strTemplatePath(2) = strParsingTemplateTableLayer
                End If
                If Len(strParsingTemplateTableLimits) = 0 Or System.IO.File.Exists(strParsingTemplateTableLimits) = False Then
                    g_strTemplatePath(3) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LIMITS.xml"
                Else
                    g_strTemplatePath(3) = strParsingTemplateTableLimits
                End If
                If Len(strParsingTemplateTableValidValueList) = 0 Or System.IO.File.Exists(strParsingTemplateTableValidValueList) = False Then
                    g_strTemplatePath(4) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_VVL.xml"
                Else
                    g_strTemplatePath(4) = strParsingTemplateTableValidValueList
                End If
                g_strTemplatePath(5) = "" 'as of Aug 14, 2010 for SourceLabParam
                objStreamReader.Close()
                ' True means the file was read. Warnings about defaults come back here and are
                ' shown only when blnGivenShowMessage is set.
                strReturnedErrMessage = strErr 'whatehver is found above, give it to the caller
                If Len(strErr) <> 0 And blnGivenShowMessage = True Then MessageBox.Show(strErr, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return True
            Catch Excpt As Exception
                ' A read failure resets every slot to its default and clears the returned message,
                ' but does not write the ini back.
                MessageBox.Show("Could not read the system file ValiTest.ini" & vbCrLf & Err.Description & vbCrLf & EPI_ProductName_VT & " will reset to defaults", "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                g_strINIOriginals(0) = g_strApplPath & "\Templates\ParameterDemo.xml"
                g_strINIOriginals(1) = g_strApplPath & "\Templates\LocationDemo.xml"
                g_strINIOriginals(2) = g_strApplPath & "\Log"
                g_strINIOriginals(3) = g_strMyDocumentFolder & "\OBVIRO\System\ValiTest.dic"
                g_strINIOriginals(4) = "500"
                g_strINIOriginals(5) = "" 'as of Aug 9, 2013
                ResetActionTemplateFile("", False)
                strReturnedErrMessage = ""
                g_strTemplatePath(0) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_DATA.xml"
                g_strTemplatePath(1) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LOC.xml"
                g_strTemplatePath(2) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LAYER.xml"
                g_strTemplatePath(3) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_LIMITS.xml"
                g_strTemplatePath(4) = g_strApplPath & "\Templates\OBVIRO\OBVIRO_VVL.xml"
                g_strTemplatePath(5) = "" 'as of Aug 14, 2010 for SourceLabParam
                Return False
            End Try
        Catch Excpt As Exception
            ' This outer handler returns False without setting any defaults.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes and recreates the whole file from g_strINIOriginals and g_strTemplatePath, so any
    ''' line not written here is lost from the ini.
    ''' </summary>
    Public Sub WriteBackSystemINI(ByVal strGivenIniPath As String)
        Try
            If System.IO.File.Exists(strGivenIniPath) = True Then System.IO.File.Delete(strGivenIniPath)
            Dim objStreamWriter As System.IO.StreamWriter = System.IO.File.CreateText(strGivenIniPath)
            ' These labels must match the ones ReadAndFillSystemINI searches for, each followed by
            ' exactly one space, because the reader cuts the value at a fixed offset past the
            ' colon. Line order does not matter to the reader, since it scans every line for every
            ' label.
            objStreamWriter.WriteLine("Parameter Library: " & g_strINIOriginals(0)) 'as of Sept 15, 2010
            objStreamWriter.WriteLine("Location Library: " & g_strINIOriginals(1)) 'as of Sept 15, 2010
            objStreamWriter.WriteLine("Validation Log file directory: " & g_strINIOriginals(2))
            objStreamWriter.WriteLine("Dictionary: " & g_strINIOriginals(3))
            objStreamWriter.WriteLine("Temp-Bin Auto-clean size: " & g_strINIOriginals(4))
            objStreamWriter.WriteLine("Default OBVIRO database: " & g_strINIOriginals(5))
            '==================================================================================
            Dim strResetActionTemplateFile As String = g_strINIOriginals(6) ' This is the starting path, raw one
            ' ResetActionTemplateFile sets this flag only when slot 6 names one of the three
            ' standard action files. Those are then written as an empty Saved Actions value. On
            ' the next read the empty value sends ResetActionTemplateFile down its default branch,
            ' which picks the file for the current exe or dll mode again instead of fixing one
            ' mode's file in the ini.
            Dim blnResetActionTemplateFile As Boolean = False
            ResetActionTemplateFile(strResetActionTemplateFile, blnResetActionTemplateFile)
            If blnResetActionTemplateFile Then
                objStreamWriter.WriteLine("Saved Actions: ")
            Else
                objStreamWriter.WriteLine("Saved Actions: " & strResetActionTemplateFile)
            End If
            objStreamWriter.WriteLine("Default Table Data Definition template: " & g_strTemplatePath(0))
            objStreamWriter.WriteLine("Default Table Location Definition template: " & g_strTemplatePath(1))
            objStreamWriter.WriteLine("Default Table Layer Definition template: " & g_strTemplatePath(2))
            objStreamWriter.WriteLine("Default Table Limits Definition template: " & g_strTemplatePath(3))
            objStreamWriter.WriteLine("Default Table ValidValueList Definition template: " & g_strTemplatePath(4))
            objStreamWriter.Close()
        Catch Excpt As Exception
            MessageBox.Show("Could not write the system setup file." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Public Structure AutoPilot
        Dim AutoPilotName As String 'as identifier, User Selection
        Dim AutoPilotPath As String 'as identifier
        Dim Enabled As Boolean 'pass to vb6 decides
    End Structure

    ''' <summary>
    ''' Comparisons here ignore case, both through ToLower and through Option Compare Text. The
    ''' returned indexes 0 to 4 are the ones LogicFieldMatchingWithAi handles.
    ''' </summary>
    Function ConvertDataTableTypeToTypeIndex(ByVal strGivenType As String) As Integer
        'Convert tData, tblLocation, tblLayer, ... into 0, 1, 2, ...
        'This function does something like a reversed version of
        'In bidirectional function, user give table type, it will return an array of Fieldname_user, and class, it
        Try
            strGivenType = strGivenType.ToLower()
            If strGivenType = "tblData_User".ToLower Then
                Return 0
            ElseIf strGivenType = "tblLocation_User".ToLower Then
                Return 1
            ElseIf strGivenType = "tblLayer_User".ToLower Then
                Return 2
            ElseIf strGivenType = "tblLimits_User".ToLower Then
                Return 3
            ElseIf strGivenType = "tblValidValueList".ToLower Then
                Return 4
            ElseIf strGivenType = "tblOther".ToLower Then 'as of Sep 1, 2012
                ' LogicFieldMatchingWithAi has no branch for 5, so such fields are left unmatched
                ' and it still returns True.
                Return 5
            Else
                Return -1
            End If
        Catch Excpt As Exception
            ' A Nothing type fails on ToLower and also ends here as -1.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Items are used late-bound and must expose FieldName and FieldCategory. Only items whose
    ''' category is empty get one, and existing categories are never overwritten. The first
    ''' case-insensitive match wins and stores the reserved spelling: a field named "sampledate"
    ''' gets "SampleDate".
    ''' </summary>
    Public Function LogicFieldMatchingWithAi(ByRef aGivenFieldsCollection As ArrayList, ByVal intGivenTypeIndex As Integer) As Boolean
        Try
            ' -1 from ConvertDataTableTypeToTypeIndex means an unknown table, so no item is
            ' touched and False is returned.
            If intGivenTypeIndex = -1 Then Return False
            Dim I As Integer
            Dim J As Integer
            If intGivenTypeIndex = 0 Then
                For I = 0 To aGivenFieldsCollection.Count - 1
                    ' A FieldCategory of Nothing throws here. The error is shown and False
                    ' returned, while items already matched keep their new category.
                    If Len(aGivenFieldsCollection.Item(I).FieldCategory.ToString) = 0 Then
                        '=============================================================================
                        'Matching fields through default dictonary
                        '==============================================================================
                        For J = 0 To astrReservedFieldTranslated_tData.Length - 1
                            If aGivenFieldsCollection.Item(I).FieldName.ToString.ToLower = astrReservedFieldTranslated_tData(J).ToLower Then
                                aGivenFieldsCollection.Item(I).FieldCategory = astrReservedFieldTranslated_tData(J)
                                Exit For
                            End If
                        Next J
                    End If
                Next I
            ElseIf intGivenTypeIndex = 1 Then
                For I = 0 To aGivenFieldsCollection.Count - 1
                    If Len(aGivenFieldsCollection.Item(I).FieldCategory.ToString) = 0 Then
                        '=============================================================================
                        'Matching fields through default dictonary
                        '==============================================================================
                        For J = 0 To astrReservedFieldTranslated_tblLocation.Length - 1
                            If aGivenFieldsCollection.Item(I).FieldName.ToString.ToLower = astrReservedFieldTranslated_tblLocation(J).ToLower Then
                                aGivenFieldsCollection.Item(I).FieldCategory = astrReservedFieldTranslated_tblLocation(J)
                                Exit For
                            End If
                        Next J
                    End If
                Next I
            ElseIf intGivenTypeIndex = 2 Then
                For I = 0 To aGivenFieldsCollection.Count - 1
                    If Len(aGivenFieldsCollection.Item(I).FieldCategory.ToString) = 0 Then
                        '=============================================================================
                        'Matching fields through default dictonary
                        '==============================================================================
                        For J = 0 To astrReservedFieldTranslated_tblLayer.Length - 1
                            If aGivenFieldsCollection.Item(I).FieldName.ToString.ToLower = astrReservedFieldTranslated_tblLayer(J).ToLower Then
                                aGivenFieldsCollection.Item(I).FieldCategory = astrReservedFieldTranslated_tblLayer(J)
                                Exit For
                            End If
                        Next J
                    End If
                Next I
            ElseIf intGivenTypeIndex = 3 Then
                For I = 0 To aGivenFieldsCollection.Count - 1
                    If Len(aGivenFieldsCollection.Item(I).FieldCategory.ToString) = 0 Then
                        '=============================================================================
                        'Matching fields through default dictonary
                        '==============================================================================
                        For J = 0 To astrReservedFieldTranslated_tblLimits.Length - 1
                            If aGivenFieldsCollection.Item(I).FieldName.ToString.ToLower = astrReservedFieldTranslated_tblLimits(J).ToLower Then
                                aGivenFieldsCollection.Item(I).FieldCategory = astrReservedFieldTranslated_tblLimits(J)
                                Exit For
                            End If
                        Next J
                    End If
                Next I
            ElseIf intGivenTypeIndex = 4 Then
                For I = 0 To aGivenFieldsCollection.Count - 1
                    If Len(aGivenFieldsCollection.Item(I).FieldCategory.ToString) = 0 Then
                        '=============================================================================
                        'Matching fields through default dictonary
                        '==============================================================================
                        For J = 0 To astrReservedFieldTranslated_tblVVL.Length - 1
                            If aGivenFieldsCollection.Item(I).FieldName.ToString.ToLower = astrReservedFieldTranslated_tblVVL(J).ToLower Then
                                aGivenFieldsCollection.Item(I).FieldCategory = astrReservedFieldTranslated_tblVVL(J)
                                Exit For
                            End If
                        Next J
                    End If
                Next I
            End If
            Return True
        Catch Excpt As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Structure DictonaryItem
        Dim TableName As String 'ID
        Dim FieldName As String 'TRUE
        Dim TotalNumberOfMatchingNames As Integer 'number of elements of known useral names for given fieldname
        Dim MatchingNames() As String  'array of known matching user written names
    End Structure

    ''' <summary>
    ''' Sets slot 6 of g_strINIOriginals. Called with no argument it sets the default action file
    ''' for the current exe or dll mode.
    ''' </summary>
    Public Sub ResetActionTemplateFile(Optional ByVal strGivenReadFromFile As String = "", Optional ByRef blnReturnGivenReadFromFileIsDefault As Boolean = False)
        'If given template file path is reserved names, then give it back an emapty stirng
        Try
            Dim strNamedActionFilePath As String = ""
            Dim strProjectAct As String = g_strMyDocumentFolder & "\OBVIRO\System\ValiTest.act"
            Dim strProductAct As String = g_strMyDocumentFolder & "\OBVIRO\System\ValiTestPro.act"
            Dim strUserProjectAct As String = g_strMyDocumentFolder & "\OBVIRO\System\" & g_strProjectName & ".act"
            ' Exe mode always uses ValiTest.act. Dll mode uses ValiTestPro.act when no project
            ' name is set, otherwise the project name plus ".act".
            If g_blnOpenAsDll = False Then
                strNamedActionFilePath = g_strMyDocumentFolder & "\OBVIRO\System\ValiTest.act"
            Else
                'Exe version could generate different versions for the user
                'Same project no matter what version should fall into same name
                If Len(g_strProjectName) = 0 Then
                    'QA will only use this path, since the user has to go vb6 before coming into here.
                    strNamedActionFilePath = g_strMyDocumentFolder & "\OBVIRO\System\ValiTestPro.act"
                Else
                    'All other could only use this path, since the user has to come via vb6 while outside vb6, project had already named
                    'Which means the user had already ganruteed to run all time in same named path
                    strNamedActionFilePath = g_strMyDocumentFolder & "\OBVIRO\System\" & g_strProjectName & ".act"
                End If
            End If
            ' An empty or missing file path stores the mode's named file in slot 6. The ByRef flag
            ' is left as the caller passed it, so callers should start it at False.
            If Len(strGivenReadFromFile) = 0 OrElse System.IO.File.Exists(strGivenReadFromFile) = False Then
                '==========================================================================================================================
                'This sub is the key sub to close the door of diffrent file leads to same version staff
                'The idea can be based on the same projects, regardless of exe or dll, there are only 3 entries of this sub
                '
                'E1: here and global, so make this sub like a mefa, so it can be called by another different entries
                'E2: in vb6, writeback sub to begin with
                'E3: modsystem ini function read
                '==========================================================================================================================
                g_strINIOriginals(6) = strNamedActionFilePath
                Exit Sub
            End If
            'Sub called only if the two parallels did not reach a match (And in the reading sub it means the ini file exist)
            '==================================================================================================================
            '1, At this point when it is called by meta, dll already has a given value, forget it, even it has a value
            '2, exe got nothing, this mata is called from build, exe reader should already got give file whether there is a value or not, but it is not this mata's problem
            '====================================================================================================================================
            If strGivenReadFromFile.ToLower = strProjectAct.ToLower OrElse strGivenReadFromFile.ToLower = strProductAct.ToLower OrElse _
                    strGivenReadFromFile.ToLower = strUserProjectAct.ToLower Then
                g_strINIOriginals(6) = strNamedActionFilePath
                blnReturnGivenReadFromFileIsDefault = True
            Else
                ' Any other existing file is kept as given, so a user-chosen action file survives
                ' mode changes.
                g_strINIOriginals(6) = strGivenReadFromFile
                blnReturnGivenReadFromFileIsDefault = False
            End If
        Catch Excpt As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True when the folder exists or could be created. False on any error creating it.
    ''' </summary>
    Public Function GetTempDirectoryReady() As Boolean
        'as of Oct 23, 2008 for temp file cleaning removal 
        'the idea is to agregate all possible errors into one place, and force all other file return to use this folder
        Try
            If System.IO.Directory.Exists(g_strUserTempFolder) = False Then
                System.IO.Directory.CreateDirectory(g_strUserTempFolder)
            End If
            Return True
        Catch Excpt As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes only top-level files, and subfolders stay. The first file that cannot be deleted
    ''' shows the error and returns False, leaving the rest in place. A missing folder counts as
    ''' success.
    ''' </summary>
    Public Function CleanTempDirectory() As Boolean
        'Clean up temp directory while user open the soft
        'Only delete files
        Try
            If System.IO.Directory.Exists(g_strUserTempFolder) Then
                Dim astrFiles() As String = System.IO.Directory.GetFiles(g_strUserTempFolder)
                If astrFiles.Length > 0 Then
                    Dim I As Integer
                    For I = 0 To astrFiles.Length - 1
                        Try
                            System.IO.File.Delete(astrFiles(I))
                        Catch Excpt As Exception
                            MsgBox(Err.Description)
                            Return False
                        End Try
                    Next I
                End If
            End If
            Return True
        Catch Excpt As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    '==================================================================================================
    'Below is new functions added to VB.net
    '==================================================================================================
    Public Function CheckAndCopyTemplateDB(ByVal sender As Object, ByRef strResturnPath As String) As Boolean
        'Check the existance of working vdb file for ValiTest
        Dim strTemplateNewName As String
        Dim strTemplateNewTempName As String
        Dim strTemplateDBPath As String = g_strApplPath & "\Templates\template.mdb"
        '=====================================================================
        'Jan 2, 2008
        '=====================================================================
        If System.IO.File.Exists(strTemplateDBPath) = False Then
            'should not happen, since the user had to run PC cleaner first.
            Dim DownloadForm As New frmDownload
            Dim objDownloadItem As New clsDownloadItem
            objDownloadItem.SetValuesByLocalPath(strTemplateDBPath, "")
            DownloadForm.UserSelectedDownloadItem = objDownloadItem
            DownloadForm.StatusMessage = "The template database is missing, please download it from our web site."
            DownloadForm.UserURL = gValiTestConst.WebUrl_ObviroWebSite
            DownloadForm.ShowDialog(CType(sender, IWin32Window))
            ' A cancelled or failed download returns False and leaves strResturnPath unchanged.
            If DownloadForm.SuccessfullyDone = False Then
                '*as of May 29, 2013
                'This is possible given the right password
                'Not possible for the ordinary user
                MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        Dim I As Integer
        Try
            '*as of Oct 23, 2008
            If System.IO.Directory.Exists(g_strUserTempFolder) = False Then
                System.IO.Directory.CreateDirectory(g_strUserTempFolder)
            End If
            ' Month and day are zero-padded to two digits, so the base name is "uD_" plus eight
            ' digits in year, month, day order.
            If Month(Now) < 10 Then
                If DateAndTime.Day(Now) < 10 Then
                    strTemplateNewName = g_strUserTempFolder & "\uD_" & CStr(Year(Now)) & "0" & CStr(Month(Now)) & "0" & CStr(DateAndTime.Day(Now))
                Else
                    strTemplateNewName = g_strUserTempFolder & "\uD_" & CStr(Year(Now)) & "0" & CStr(Month(Now)) & CStr(DateAndTime.Day(Now))
                End If
            Else
                If DateAndTime.Day(Now) < 10 Then
                    strTemplateNewName = g_strUserTempFolder & "\uD_" & CStr(Year(Now)) & CStr(Month(Now)) & "0" & CStr(DateAndTime.Day(Now))
                Else
                    strTemplateNewName = g_strUserTempFolder & "\uD_" & CStr(Year(Now)) & CStr(Month(Now)) & CStr(DateAndTime.Day(Now))
                End If
            End If
            strTemplateNewTempName = strTemplateNewName
            ' Numbers the copy when the base name is taken: the first clash gives "_01", up to
            ' "_09", then "_10", "_11" and on. If the base file and "_01" exist, the result ends
            ' in "_02".
            Do While System.IO.File.Exists(strTemplateNewName & ".mdb")
                I = I + 1
                If I < 10 Then
                    strTemplateNewName = strTemplateNewTempName & "_0" & CStr(I)
                Else
                    strTemplateNewName = strTemplateNewTempName & "_" & CStr(I)
                End If
            Loop
            strTemplateNewName = strTemplateNewName & ".mdb"
            ' The chosen name does not exist yet, so the overwrite flag does not replace an
            ' earlier working copy.
            If System.IO.File.Exists(strTemplateDBPath) Then System.IO.File.Copy(strTemplateDBPath, strTemplateNewName, True)
            strResturnPath = strTemplateNewName
            '=========================================================================
            'Added Jan 15, 2009 to prevent problem caused by file copy crash around later
            '=========================================================================
            For I = 0 To 10
                If System.IO.File.Exists(strResturnPath) Then
                    ' Exit For leaves the whole wait loop once the copy is visible.
                    Exit For 'ending the current for iteration
                Else
                    System.Threading.Thread.Sleep(1000)
                End If
            Next I
            '=========================================================================
            Return True
        Catch excpt As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same steps as CheckAndCopyTemplateDB, but for the .accdb template. The copy goes to a Temp
    ''' folder under the application folder, not the user temp folder.
    ''' </summary>
    Public Function CheckAndCopyTemplateDB_2007(ByVal sender As Object, ByRef strResturnPath As String) As Boolean
        'Check the existance of working vdb file for ValiTest
        Dim strTemplateFolder As String
        Dim strTemplateNewName As String
        Dim strTemplateNewTempName As String
        Dim strTemplateDBPath As String = g_strApplPath & "\Templates\Template.accdb"
        '=====================================================================
        'Jan 2, 2008
        '=====================================================================
        If System.IO.File.Exists(strTemplateDBPath) = False Then
            'should not happen, since the user had to run PC cleaner first.
            Dim DownloadForm As New frmDownload
            Dim objDownloadItem As New clsDownloadItem
            objDownloadItem.SetValuesByLocalPath(strTemplateDBPath, "")
            DownloadForm.UserSelectedDownloadItem = objDownloadItem
            DownloadForm.StatusMessage = "The template database is missing, please download it from our web site."
            DownloadForm.UserURL = gValiTestConst.WebUrl_ObviroWebSite
            DownloadForm.ShowDialog(CType(sender, IWin32Window))
            If DownloadForm.SuccessfullyDone = False Then
                '*as of May 29, 2013
                'This is possible given the right password
                'Not possible for the ordinary user
                MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        Dim I As Integer
        Try
            strTemplateFolder = g_strApplPath & "\Temp"
            If System.IO.Directory.Exists(strTemplateFolder) = False Then
                System.IO.Directory.CreateDirectory(strTemplateFolder)
            End If
            If Month(Now) < 10 Then
                If DateAndTime.Day(Now) < 10 Then
                    strTemplateNewName = strTemplateFolder & "\uD_" & CStr(Year(Now)) & "0" & CStr(Month(Now)) & "0" & CStr(DateAndTime.Day(Now))
                Else
                    strTemplateNewName = strTemplateFolder & "\uD_" & CStr(Year(Now)) & "0" & CStr(Month(Now)) & CStr(DateAndTime.Day(Now))
                End If
            Else
                If DateAndTime.Day(Now) < 10 Then
                    strTemplateNewName = strTemplateFolder & "\uD_" & CStr(Year(Now)) & CStr(Month(Now)) & "0" & CStr(DateAndTime.Day(Now))
                Else
                    strTemplateNewName = strTemplateFolder & "\uD_" & CStr(Year(Now)) & CStr(Month(Now)) & CStr(DateAndTime.Day(Now))
                End If
            End If
            strTemplateNewTempName = strTemplateNewName
            Do While System.IO.File.Exists(strTemplateNewName & ".accdb")
                I = I + 1
                If I < 10 Then
                    strTemplateNewName = strTemplateNewTempName & "_0" & CStr(I)
                Else
                    strTemplateNewName = strTemplateNewTempName & "_" & CStr(I)
                End If
            Loop
            strTemplateNewName = strTemplateNewName & ".accdb"
            If System.IO.File.Exists(strTemplateDBPath) Then System.IO.File.Copy(strTemplateDBPath, strTemplateNewName, True)
            strResturnPath = strTemplateNewName
            '=========================================================================
            'Added Jan 15, 2009 to prevent problem caused by file copy crash around later
            '=========================================================================
            For I = 0 To 10
                If System.IO.File.Exists(strResturnPath) Then
                    Exit For 'ending the current for iteration
                Else
                    System.Threading.Thread.Sleep(1000)
                End If
            Next I
            '=========================================================================
            Return True
        Catch excpt As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds folder\name_ plus the eight-digit date plus the extension. strGivenExtName must
    ''' include its dot. For folder "C:\Out", name "Report" and ".xml", a clash gives
    ''' "Report_&lt;date&gt;_01.xml". Only a name is returned; no file is created.
    ''' </summary>
    Public Function GetDateTimeName(ByVal strGivenFolder As String, ByVal strGivenFileName As String, ByVal strGivenExtName As String, ByRef strReturnStdName As String) As Boolean
        Dim I As Integer
        Dim strInitialOfReturned As String
        Try
            strReturnStdName = ""
            strInitialOfReturned = ""
            If Month(Now) < 10 Then
                If DateAndTime.Day(Now) < 10 Then
                    strInitialOfReturned = strGivenFolder & "\" & strGivenFileName & "_" & CStr(Year(Now)) & "0" & CStr(Month(Now)) & "0" & CStr(DateAndTime.Day(Now))
                Else
                    strInitialOfReturned = strGivenFolder & "\" & strGivenFileName & "_" & CStr(Year(Now)) & "0" & CStr(Month(Now)) & CStr(DateAndTime.Day(Now))
                End If
            Else
                If DateAndTime.Day(Now) < 10 Then
                    strInitialOfReturned = strGivenFolder & "\" & strGivenFileName & "_" & CStr(Year(Now)) & CStr(Month(Now)) & "0" & CStr(DateAndTime.Day(Now))
                Else
                    strInitialOfReturned = strGivenFolder & "\" & strGivenFileName & "_" & CStr(Year(Now)) & CStr(Month(Now)) & CStr(DateAndTime.Day(Now))
                End If
            End If
            strReturnStdName = strInitialOfReturned & strGivenExtName
            Do While System.IO.File.Exists(strReturnStdName)
                I = I + 1
                If I < 10 Then
                    strReturnStdName = strInitialOfReturned & "_0" & CStr(I) & strGivenExtName
                Else
                    strReturnStdName = strInitialOfReturned & "_" & CStr(I) & strGivenExtName
                End If
            Loop
            Return True
        Catch excpt As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Changes the process-wide current directory, which later relative paths in open, save and
    ''' database steps depend on. In folder mode a missing folder leaves it unchanged. In file mode
    ''' an empty path or a missing file leaves it unchanged, otherwise the file's folder is used.
    ''' </summary>
    Public Sub ResetCurrentDirectory_AfterFileReturned(ByVal strGivenFilePath As String, Optional ByVal blnGivenAsFolder As Boolean = False)
        'File output will change the current directory to file targed folder to make future output object access path easily 
        'Open, save, database, etc use the same rules 
        'Must reset the current system directory to do so 
        Try
            If blnGivenAsFolder Then
                If IO.Directory.Exists(strGivenFilePath) Then
                    System.Environment.CurrentDirectory = strGivenFilePath
                Else
                    'nothing happen if not returned
                End If
            Else
                If strGivenFilePath Is Nothing OrElse Len(strGivenFilePath) = 0 Then Exit Sub
                If IO.File.Exists(strGivenFilePath) = False Then Exit Sub
                System.Environment.CurrentDirectory = IO.Path.GetDirectoryName(strGivenFilePath)
            End If
        Catch Excpt As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Module
