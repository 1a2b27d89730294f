' Holds the program's shared settings and helper routines. ReadAndFillSystemINI loads "key: value"
' lines from a settings file into the module's public g_ fields, using built-in defaults for
' anything missing. WriteBackSystemINI writes the same keys back in the same format, so the two
' methods must stay in step, and other code reads and changes the fields between those calls.
' RunQuery and FindAllTableNames both point the shared g_objDbConnString at a database file before
' opening an OleDb connection. CreateEmptyVersionFile writes a local version file from an XML
' template, and CompareVersionFile reads it beside a second version file to set four update flags;
' Option Compare Text makes InStr, Like and = on strings ignore case throughout.
Option Compare Text
Option Explicit On

Imports EltaTix.modObviro

''' <summary>
''' All members are shared module-level state. The g_ setting fields hold their initializers until
''' ReadAndFillSystemINI runs, and that function reassigns them on each path it takes, though the
''' missing-file path leaves g_blnNewDataOnly and the four parameter names at their current values.
''' </summary>
Module modSystem_TDFL

    '[old comment] Start a sections of setup code here
    '[old comment] we will need these information at system setup level, that
    '[old comment] will appear as default value of the user intefaces

    '[old comment] SETUP DATA FROM FILE: "SensorDataFastLane.ini" -- BEGIN
    Public g_blnSaveCopyOfEachFile As Boolean = False
    ''' <summary>
    ''' Saved under the key "Save copy of original database:" as True or False. Any text that does
    ''' not convert to Boolean on reading sends ReadAndFillSystemINI to its Catch, which resets the
    ''' settings.
    ''' </summary>
    Public g_blnSaveCopyOfOriginal As Boolean = False
    ''' <summary>
    ''' Key "Import new data only:". An empty value reads as False.
    ''' </summary>
    Public g_blnNewDataOnly As Boolean = False

    ''' <summary>
    ''' Has no initializer, so it is 0 until ReadAndFillSystemINI runs. Each of that function's
    ''' three paths sets it, with 2 as the fallback when the key is missing or not numeric.
    ''' </summary>
    Public g_intFirstDataRowPosition As Integer
    ''' <summary>
    ''' Falls back to "Date and Time" when the key's value is empty. Otherwise the value is kept
    ''' verbatim, spaces included, as everything after the single space that follows the key.
    ''' </summary>
    Public g_strFirstDataRowPattern As String

    ''' <summary>
    ''' Falls back to 1 when the "SiteName position:" value is empty or not numeric.
    ''' </summary>
    Public g_intSiteNamePosition As Integer
    ''' <summary>
    ''' Falls back to "Site". It is stored and read back as raw text after the key.
    ''' </summary>
    Public g_strSiteNamePattern As String

    ''' <summary>
    ''' Date and time share column 1 by default. ReadAndFillSystemINI resets this to 1 before
    ''' applying a numeric "Column position of Date:" value.
    ''' </summary>
    Public g_intColumnIndexDate As Integer = 1 'by default in the test file: {Date}
    ''' <summary>
    ''' Follows the same reset-then-override rule under "Column position of Time:".
    ''' </summary>
    Public g_intColumnIndexTime As Integer = 1 'by default in the test file: {Time}
    ''' <summary>
    ''' Reset to 2, then overridden by a numeric "Column position of Value:" value; for example
    ''' "Column position of Value: 4" gives 4.
    ''' </summary>
    Public g_intColumnIndexValue As Integer = 2 'by default in the test file: {Value}
    '[old comment] SETUP DATA FROM FILE: "SensorDataFastLane.ini" -- END

    Public g_intSiteNameDirection As Integer = 0 'by default no user input

    ''' <summary>
    ''' Read and written under "Max possible header rows:". A numeric value too large for Integer
    ''' overflows during conversion, and the reader's Catch then restores 300 along with the other
    ''' defaults.
    ''' </summary>
    Public g_intMaxHeaderRows As Integer = 300 'by default limited to scan 300 rows to find headers
    ''' <summary>
    ''' Key "Pre-resampling:". A non-numeric value is ignored and 1 is kept.
    ''' </summary>
    Public g_intPreResampling As Integer = 1 'by default all data will be copied, not more resampling

    '[old comment] GLOBAL CONNECTING OBJECT
    Public g_objDbConnString As New EltaTix.clsConnectionOleDB

    '[old comment] IMPORT SENSOR DATA TO DATABASE START
    '-- A big table (in datagrid) to store all data from one file or one folder (or one database)
    Public dtbFileWellTableInfo As New DataTable("AllData")
    '-- Another table, only containing the info 
    '-- from database table: WELL inside one database
    Public dtbWellInfoFromDB As New DataTable("tWell")
    '-- Another table different from the one above, contains all well site name
    '-- that should be removed when building data quality control
    Public dtbTempWellShouldRemove As New DataTable("tTempName")

    ''' <summary>
    ''' Key "Default Parameter name for [Groundwater Elevation]:". An empty value on reading
    ''' restores this same text.
    ''' </summary>
    Public g_strFieldNameGWE As String = "Groundwater Elevation"
    ''' <summary>
    ''' Follows the same empty-means-default rule under its "[Flow Rate]" key.
    ''' </summary>
    Public g_strFieldNameFR As String = "Flow Rate"
    ''' <summary>
    ''' Not among the keys read or written by this module, so it keeps this initializer unless other
    ''' code assigns it.
    ''' </summary>
    Public g_strFieldNameDW As String = "Drawdown"
    ''' <summary>
    ''' This default text is restored when the "[Feet Above Sensor]" key is empty.
    ''' </summary>
    Public g_strFieldNameFAS As String = "Feet Above Sensor"
    ''' <summary>
    ''' This default text is restored when the "[Barometric Pressure]" key is empty.
    ''' </summary>
    Public g_strFieldNameBP As String = "Barometric Pressure"

    ''' <summary>
    ''' Set only to a path whose file existed at read time. Otherwise it holds the literal "Empty,
    ''' error!", which WriteBackSystemINI then writes back as the key's value.
    ''' </summary>
    Public g_strDefaultDatabasePath As String = ""
    Public g_strDefaultSystemFolder As String = ""
    ''' <summary>
    ''' Set to the configured folder when it exists. Otherwise it is set to a Temp folder beside the
    ''' executable, which is created if absent.
    ''' </summary>
    Public g_strDefaultTempFolder As String = ""
    ''' <summary>
    ''' Follows the same rule as the temp folder, with a Log folder beside the executable as the
    ''' fallback.
    ''' </summary>
    Public g_strDefaultLogFolder As String = ""

    '-- Pre-defined field names
    Public astrFixedFieldName() As String = New String() _
    {"ID", "SampleDate", "SampledBy", "SampleLocation", "FieldSampleID", _
    "Parameter", "Units", "TextResult", "NumericResult", "GraphicResult", _
    "DetectionLimit", "Medium", "SampBegDepth", "SampEndDepth", "Modifier", _
    "CustomFlag", "Laboratory", "LabSampID", "PrepType", "AnalysisDate", _
    "ExtractedDate", "ReceivedDate", "Instrument", "AnalysisType", "Method", _
    "CAS", "Qualifier", "DilFactor", "RDL", "PQL", _
    "TotalOrDissolved", "ReportableResult", "ResultError", "PercentageMoisture", "QCSpikeAdded", _
    "QCSpikeRemoved", "QCSpikeRecovered", "SDG", "LotID", "BatchID", _
    "ValidationDate", "ValidatedBy", "PreValidationFlag", "PreValidationResult", "Source", _
    "OriginalUnits", "ReportDate", "Comment", "LogDateTime", "CustomDate", _
    "CustomNumber1", "CustomNumber2", "CustomText1", "CustomText2"}
    '[old comment] IMPORT SENSOR DATA TO DATABASE END


    Public cnnTargetAccess As OleDb.OleDbConnection

    ''' <summary>
    ''' Loads the settings file into the g_ fields and returns True when the file was read, even if
    ''' some values fell back to defaults. Those fallbacks are described in strReturnedErrMessage,
    ''' newest first, and are shown only when blnGivenShowMessage is True. It returns False with an
    ''' empty message both when the file is missing and when reading or converting throws; in both
    ''' cases it resets the settings it covers to defaults and shows a message box regardless of the
    ''' flag.
    ''' </summary>
    Public Function ReadAndFillSystemINI(ByVal strGivenIniPath As String, _
                                         ByVal blnGivenShowMessage As Boolean, _
                                         ByRef strReturnedErrMessage As String) As Boolean
        ' Each key must match the constant of the same name in WriteBackSystemINI character for
        ' character, except letter case, which Option Compare Text makes irrelevant to InStr. The
        ' value is expected to start one space after the key's colon.
        Const cnstUserDatabasePath As String = "Default Database Path:"
        Const cnstUserTempPath As String = "Default Temp Folder:"
        Const cnstUserLogPath As String = "Default Log Folder:"
        Const cnstSaveCopyOfEachFile As String = "Save copy of each imported file:"
        Const cnstSaveCopyOfOriginal As String = "Save copy of original database:"
        Const cnstNewDataOnly As String = "Import new data only:"

        Const cnstFirstDataRowPos As String = "First DataRow position:"
        Const cnstFirstDataRowPat As String = "First DataRow pattern:"

        Const cnstSiteNamePos As String = "SiteName position:"
        Const cnstSiteNamePattern As String = "SiteName pattern:"

        Const cnstFieldNameGWE As String = "Default Parameter name for [Groundwater Elevation]:"
        Const cnstFieldNameFR As String = "Default Parameter name for [Flow Rate]:"
        Const cnstFieldNameFAS As String = "Default Parameter name for [Feet Above Sensor]:"
        Const cnstFieldNameBP As String = "Default Parameter name for [Barometric Pressure]:"

        Const cnstSiteNameDirection As String = "SiteName direction:"

        Const cnstColumnPosDate As String = "Column position of Date:"
        Const cnstColumnPosTime As String = "Column position of Time:"
        Const cnstColumnPosValue As String = "Column position of Value:"
        Const cnstMaxHeaderRows As String = "Max possible header rows:"
        Const cnstPreResampling As String = "Pre-resampling:"

        Dim strDefaultDatabasePath As String = ""
        Dim strDefaultTempFolder As String = ""
        Dim strDefaultLogFolder As String = ""
        Dim strSaveCopyOfEachFile As String
        Dim strSaveCopyOfOriginal As String
        Dim strNewDataOnly As String
        Dim strFirstDataRowPos As String
        Dim strFirstDataRowPat As String
        Dim strSiteNamePos As String
        Dim strSiteNamePattern As String
        Dim strFieldNameGWE As String
        Dim strFieldNameFR As String
        Dim strFieldNameFAS As String
        Dim strFieldNameBP As String
        Dim strSiteNameDirection As String
        Dim strColumnPosDate As String
        Dim strColumnPosTime As String
        Dim strColumnPosValue As String
        Dim strMaxHeaderRows As String
        Dim strPreResampling As String
        Dim strErrMessage As String = ""

        ' Every holder starts empty so that, after the scan, Len = 0 means the key was absent or
        ' had nothing after it. Each such holder is then replaced by a default.
        strSaveCopyOfEachFile = ""
        strSaveCopyOfOriginal = ""
        strNewDataOnly = ""

        strFirstDataRowPos = ""
        strFirstDataRowPat = ""

        strSiteNamePos = ""
        strSiteNamePattern = ""

        strFieldNameGWE = ""
        strFieldNameFR = ""
        strFieldNameFAS = ""
        strFieldNameBP = ""

        strSiteNameDirection = ""
        strColumnPosDate = ""
        strColumnPosTime = ""
        strColumnPosValue = ""
        strMaxHeaderRows = ""
        strPreResampling = ""

        '[old comment] if the configuration file is missing, create all defaults
        If Not System.IO.File.Exists(strGivenIniPath) Then
            ' This message is shown whether or not blnGivenShowMessage is set.
            MessageBox.Show("The system file SensorDataFastLane.ini is missing, will use all defauls instead.", "Warning", _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' This placeholder text stands in for a database path and is what a later
            ' WriteBackSystemINI call would save.
            g_strDefaultDatabasePath = "Empty, error!"
            ' The Temp and Log folders beside the executable are created here, so later file work
            ' has a folder to use even without a settings file.
            g_strDefaultTempFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Temp"
            If Not System.IO.Directory.Exists(g_strDefaultTempFolder) Then
                System.IO.Directory.CreateDirectory(g_strDefaultTempFolder)
            End If
            g_strDefaultLogFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Log"
            If Not System.IO.Directory.Exists(g_strDefaultLogFolder) Then
                System.IO.Directory.CreateDirectory(g_strDefaultLogFolder)
            End If

            ' g_blnNewDataOnly and the four parameter names are left as they were on this path,
            ' unlike in the Catch below.
            g_blnSaveCopyOfEachFile = False
            g_blnSaveCopyOfOriginal = False

            '[old comment] REGISTER SETUP FOR DATABASE TABLE:
            '    AllData
            '[old comment] -BEGIN
            g_intFirstDataRowPosition = 2 'by default
            ' These pattern and position defaults match the ones the successful path uses for
            ' empty keys, so a missing file and an empty file give the same values for them.
            g_strFirstDataRowPattern = "Date and Time"

            g_intSiteNamePosition = 1
            g_strSiteNamePattern = "Site"
            '[old comment] REGISTER SETUP FOR DATABASE TABLE:
            '    AllData
            '[old comment] -END
            g_intSiteNameDirection = 0 'by default, all site names are in rows
            g_intColumnIndexDate = 1 'by default in the test file: {Date}
            g_intColumnIndexTime = 1 'by default in the test file: {Time}
            g_intColumnIndexValue = 2 'by default in the test file: {Value}
            g_intMaxHeaderRows = 300 'by default limited to scan 300 rows in Excel imported file
            g_intPreResampling = 1 'by default all data will be copied, not more re-sampling

            ' The Catch also returns False with an empty message, so to a caller the two failures
            ' differ only in the message box text.
            strReturnedErrMessage = ""
            Return False
        End If

        ' Declared outside the Try as Nothing so the Catch can tell whether the file was opened
        ' before it tries to close it.
        Dim fileStreamReader As System.IO.StreamReader = Nothing
        Try
            Dim strLine As String
            fileStreamReader = System.IO.File.OpenText(strGivenIniPath)

            ' Peek returns -1 at end of stream. Every line is tested against every key, so keys
            ' may appear in any order, and a key repeated later in the file overrides the earlier
            ' one.
            While fileStreamReader.Peek <> -1
                strLine = fileStreamReader.ReadLine()
                ' InStr returns the 1-based match position, and any nonzero result counts as
                ' found. Mid always skips Len(key)+1 characters from the start of the line,
                ' dropping the key and the single space that follows it.
                If InStr(strLine, cnstUserDatabasePath) Then
                    strDefaultDatabasePath = Mid(strLine, Len(cnstUserDatabasePath) + 2)
                End If
                If InStr(strLine, cnstUserTempPath) Then
                    strDefaultTempFolder = Mid(strLine, Len(cnstUserTempPath) + 2)
                End If
                If InStr(strLine, cnstUserLogPath) Then
                    strDefaultLogFolder = Mid(strLine, Len(cnstUserLogPath) + 2)
                End If
                If InStr(strLine, cnstSaveCopyOfEachFile) Then
                    strSaveCopyOfEachFile = Mid(strLine, Len(cnstSaveCopyOfEachFile) + 2)
                End If
                If InStr(strLine, cnstSaveCopyOfOriginal) Then
                    strSaveCopyOfOriginal = Mid(strLine, Len(cnstSaveCopyOfOriginal) + 2)
                End If
                If InStr(strLine, cnstNewDataOnly) Then
                    strNewDataOnly = Mid(strLine, Len(cnstNewDataOnly) + 2)
                End If
                If InStr(strLine, cnstFirstDataRowPos) Then
                    strFirstDataRowPos = Mid(strLine, Len(cnstFirstDataRowPos) + 2)
                End If
                If InStr(strLine, cnstFirstDataRowPat) Then
                    strFirstDataRowPat = Mid(strLine, Len(cnstFirstDataRowPat) + 2)
                End If
                If InStr(strLine, cnstSiteNamePos) Then
                    strSiteNamePos = Mid(strLine, Len(cnstSiteNamePos) + 2)
                End If
                If InStr(strLine, cnstSiteNamePattern) Then
                    strSiteNamePattern = Mid(strLine, Len(cnstSiteNamePattern) + 2)
                End If
                If InStr(strLine, cnstFieldNameGWE) Then
                    strFieldNameGWE = Mid(strLine, Len(cnstFieldNameGWE) + 2)
                End If
                If InStr(strLine, cnstFieldNameFR) Then
                    strFieldNameFR = Mid(strLine, Len(cnstFieldNameFR) + 2)
                End If
                If InStr(strLine, cnstFieldNameFAS) Then
                    strFieldNameFAS = Mid(strLine, Len(cnstFieldNameFAS) + 2)
                End If
                If InStr(strLine, cnstFieldNameBP) Then
                    strFieldNameBP = Mid(strLine, Len(cnstFieldNameBP) + 2)
                End If
                If InStr(strLine, cnstSiteNameDirection) Then
                    strSiteNameDirection = Mid(strLine, Len(cnstSiteNameDirection) + 2)
                End If
                If InStr(strLine, cnstColumnPosDate) Then
                    strColumnPosDate = Mid(strLine, Len(cnstColumnPosDate) + 2)
                End If
                If InStr(strLine, cnstColumnPosTime) Then
                    strColumnPosTime = Mid(strLine, Len(cnstColumnPosTime) + 2)
                End If
                If InStr(strLine, cnstColumnPosValue) Then
                    strColumnPosValue = Mid(strLine, Len(cnstColumnPosValue) + 2)
                End If
                If InStr(strLine, cnstMaxHeaderRows) Then
                    strMaxHeaderRows = Mid(strLine, Len(cnstMaxHeaderRows) + 2)
                End If
                ' Worked case: for the line "Pre-resampling: 4", Len of the key is 15, so Mid
                ' starts at 17 and yields "4".
                If InStr(strLine, cnstPreResampling) Then
                    strPreResampling = Mid(strLine, Len(cnstPreResampling) + 2)
                End If
            End While

            ' The database path is accepted only if the file exists at this moment. Otherwise a
            ' warning is added and the placeholder stored, but reading continues.
            If Len(strDefaultDatabasePath) = 0 OrElse Not System.IO.File.Exists(strDefaultDatabasePath) Then
                ' Each new warning is put in front of the earlier ones. With both database and
                ' temp problems, the temp warning therefore appears first.
                strErrMessage = "Default Database Path is missing or not set yet." & vbNewLine & strErrMessage
                g_strDefaultDatabasePath = "Empty, error!"
            Else
                g_strDefaultDatabasePath = strDefaultDatabasePath
            End If

            ' A configured folder that does not exist is not created. The executable's Temp folder
            ' is used, and created if needed, in its place.
            If Len(strDefaultTempFolder) = 0 OrElse Not System.IO.Directory.Exists(strDefaultTempFolder) Then
                strErrMessage = "The RealFlow (Sensor Data Fast Lane) Temp file directory is missing or not set yet, will use default instead." & vbNewLine & strErrMessage
                g_strDefaultTempFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Temp"
                If Not System.IO.Directory.Exists(g_strDefaultTempFolder) Then
                    System.IO.Directory.CreateDirectory(g_strDefaultTempFolder)
                End If
            Else
                g_strDefaultTempFolder = strDefaultTempFolder
            End If
            If Len(strDefaultLogFolder) = 0 OrElse Not System.IO.Directory.Exists(strDefaultLogFolder) Then
                strErrMessage = "The RealFlow (Sensor Data Fast Lane) Log file directory is missing or not set yet, will use default instead." & vbNewLine & strErrMessage
                g_strDefaultLogFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Log"
                If Not System.IO.Directory.Exists(g_strDefaultLogFolder) Then
                    System.IO.Directory.CreateDirectory(g_strDefaultLogFolder)
                End If
            Else
                g_strDefaultLogFolder = strDefaultLogFolder
            End If

            ' CType from String to Boolean accepts True or False in any case, or a number, where
            ' nonzero means True. Any other text throws, and the Catch resets the settings.
            If Len(strSaveCopyOfEachFile) = 0 Then
                g_blnSaveCopyOfEachFile = False
            Else
                g_blnSaveCopyOfEachFile = CType(strSaveCopyOfEachFile, Boolean)
            End If
            If Len(strSaveCopyOfOriginal) = 0 Then
                g_blnSaveCopyOfOriginal = False
            Else
                g_blnSaveCopyOfOriginal = CType(strSaveCopyOfOriginal, Boolean)
            End If
            If Len(strNewDataOnly) = 0 Then
                g_blnNewDataOnly = False
            Else
                g_blnNewDataOnly = CType(strNewDataOnly, Boolean)
            End If

            '[old comment] REGISTER SETUP FOR DATABASE TABLE:
            '    AllData
            '[old comment] -BEGIN
            g_intFirstDataRowPosition = 2
            ' The fallback is assigned first and replaced only by a numeric value. IsNumeric also
            ' accepts decimals, which CType rounds to an Integer, so "2.6" gives 3.
            If Len(strFirstDataRowPos) <> 0 AndAlso IsNumeric(strFirstDataRowPos) Then
                g_intFirstDataRowPosition = CType(strFirstDataRowPos, Integer)
            End If

            ' The pattern is taken verbatim. A line written as the key, one space and nothing else
            ' reads back as empty and brings back the default.
            If Len(strFirstDataRowPat) = 0 Then
                g_strFirstDataRowPattern = "Date and Time"
            Else
                g_strFirstDataRowPattern = strFirstDataRowPat
            End If

            g_intSiteNamePosition = 1
            If Len(strSiteNamePos) <> 0 AndAlso IsNumeric(strSiteNamePos) Then
                g_intSiteNamePosition = CType(strSiteNamePos, Integer)
            End If

            If Len(strSiteNamePattern) = 0 Then
                g_strSiteNamePattern = "Site"
            Else
                g_strSiteNamePattern = strSiteNamePattern
            End If
            '[old comment] REGISTER SETUP FOR DATABASE TABLE:
            '    AllData
            '[old comment] -END

            g_intSiteNameDirection = 0
            ' Same shape as the position keys: the default comes first, then a numeric override.
            ' Text such as "cols" leaves 0.
            If Len(strSiteNameDirection) > 0 Then
                If IsNumeric(strSiteNameDirection) Then
                    g_intSiteNameDirection = CType(strSiteNameDirection, Integer)
                End If
            End If

            g_intColumnIndexDate = 1
            If Len(strColumnPosDate) > 0 Then
                If IsNumeric(strColumnPosDate) Then
                    g_intColumnIndexDate = CType(strColumnPosDate, Integer)
                End If
            End If

            g_intColumnIndexTime = 1
            If Len(strColumnPosTime) > 0 Then
                If IsNumeric(strColumnPosTime) Then
                    g_intColumnIndexTime = CType(strColumnPosTime, Integer)
                End If
            End If

            g_intColumnIndexValue = 2
            If Len(strColumnPosValue) > 0 Then
                If IsNumeric(strColumnPosValue) Then
                    g_intColumnIndexValue = CType(strColumnPosValue, Integer)
                End If
            End If

            ' A numeric value beyond Integer range passes IsNumeric but throws in CType, which
            ' sends control to the Catch.
            g_intMaxHeaderRows = 300
            If Len(strMaxHeaderRows) > 0 Then
                If IsNumeric(strMaxHeaderRows) Then
                    g_intMaxHeaderRows = CType(strMaxHeaderRows, Integer)
                End If
            End If

            ' The default is restored before the override, as for every numeric key, so a value
            ' left from an earlier call does not survive a missing or non-numeric entry.
            g_intPreResampling = 1
            If Len(strPreResampling) > 0 Then
                If IsNumeric(strPreResampling) Then
                    g_intPreResampling = CType(strPreResampling, Integer)
                End If
            End If

            ' An empty value means the key was missing or blank, and the built-in name is
            ' restored. Any non-empty text is kept as given.
            If Len(strFieldNameGWE) = 0 Then
                g_strFieldNameGWE = "Groundwater Elevation"
            Else
                g_strFieldNameGWE = strFieldNameGWE
            End If

            If Len(strFieldNameFR) = 0 Then
                g_strFieldNameFR = "Flow Rate"
            Else
                g_strFieldNameFR = strFieldNameFR
            End If

            If Len(strFieldNameFAS) = 0 Then
                g_strFieldNameFAS = "Feet Above Sensor"
            Else
                g_strFieldNameFAS = strFieldNameFAS
            End If

            If Len(strFieldNameBP) = 0 Then
                g_strFieldNameBP = "Barometric Pressure"
            Else
                g_strFieldNameBP = strFieldNameBP
            End If

            ' The reader is closed before any message box, so the file is not held open while the
            ' dialog waits.
            fileStreamReader.Close()
            strReturnedErrMessage = strErrMessage
            ' The message is handed back through strReturnedErrMessage even when it is not shown.
            If Len(strErrMessage) <> 0 And blnGivenShowMessage Then
                MessageBox.Show(strErrMessage, "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ' True means the file was read and every value converted. Warnings about paths do not
            ' change that result.
            Return True

        Catch ex As Exception
            ' Close is called only if OpenText succeeded, since the exception may come from
            ' opening, reading or a conversion.
            If fileStreamReader IsNot Nothing Then
                fileStreamReader.Close()
            End If
            ' Err.Description and Err.Number describe the same exception that was caught as ex.
            MessageBox.Show("Could not read the system file SensorDataFastLane.ini" & vbNewLine & Err.Description & vbNewLine & _
                            "RealFlow (Sensor Data Fast Lane) will reset to defaults", "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Every setting, including g_blnNewDataOnly, goes back to its default here. The four
            ' parameter names keep whatever values they had.
            g_strDefaultDatabasePath = "Empty, error!"
            g_strDefaultTempFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Temp"
            If Not System.IO.Directory.Exists(g_strDefaultTempFolder) Then
                System.IO.Directory.CreateDirectory(g_strDefaultTempFolder)
            End If
            g_strDefaultLogFolder = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Log"
            If Not System.IO.Directory.Exists(g_strDefaultLogFolder) Then
                System.IO.Directory.CreateDirectory(g_strDefaultLogFolder)
            End If

            g_blnSaveCopyOfEachFile = False
            g_blnSaveCopyOfOriginal = False
            g_blnNewDataOnly = False

            g_intFirstDataRowPosition = 2
            g_strFirstDataRowPattern = "Date and Time"

            g_intSiteNamePosition = 1
            g_strSiteNamePattern = "Site"

            g_intColumnIndexDate = 1 'by default in the test file: {Date}
            g_intColumnIndexTime = 1 'by default in the test file: {Time}
            g_intColumnIndexValue = 2 'by default in the test file: {Value}

            g_intSiteNameDirection = 0 'by default, all site names are in rows
            g_intMaxHeaderRows = 300 'by default limited to scan 300 rows in Excel imported file
            g_intPreResampling = 1 'by default all data will be copied, not more re-sampling

            strReturnedErrMessage = ""
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces the settings file with the current g_ values, one "key value" line each. The keys
    ''' and the single-space separator are what ReadAndFillSystemINI expects, so the two sets of
    ''' constants must be changed together.
    ''' </summary>
    Public Sub WriteBackSystemINI(ByVal strGivenIniPath As String)
        Const cnstUserDatabasePath As String = "Default Database Path:"
        Const cnstUserTempPath As String = "Default Temp Folder:"
        Const cnstUserLogPath As String = "Default Log Folder:"
        Const cnstSaveCopyOfEachFile As String = "Save copy of each imported file:"
        Const cnstSaveCopyOfOriginal As String = "Save copy of original database:"
        Const cnstNewDataOnly As String = "Import new data only:"

        Const cnstFirstDataRowPos As String = "First DataRow position:"
        Const cnstFirstDataRowPat As String = "First DataRow pattern:"

        Const cnstSiteNamePos As String = "SiteName position:"
        Const cnstSiteNamePattern As String = "SiteName pattern:"

        Const cnstFieldNameGWE As String = "Default Parameter name for [Groundwater Elevation]:"
        Const cnstFieldNameFR As String = "Default Parameter name for [Flow Rate]:"
        Const cnstFieldNameFAS As String = "Default Parameter name for [Feet Above Sensor]:"
        Const cnstFieldNameBP As String = "Default Parameter name for [Barometric Pressure]:"

        Const cnstSiteNameDirection As String = "SiteName direction:"

        Const cnstColumnPosDate As String = "Column position of Date:"
        Const cnstColumnPosTime As String = "Column position of Time:"
        Const cnstColumnPosValue As String = "Column position of Value:"
        Const cnstMaxHeaderRows As String = "Max possible header rows:"
        Const cnstPreResampling As String = "Pre-resampling:"


        '[old comment] we need to first remove the existing configuration file
        Try
            ' The old file is removed before the new one is written. If deletion fails, nothing is
            ' written and the old file stays.
            If System.IO.File.Exists(strGivenIniPath) Then
                System.IO.File.Delete(strGivenIniPath)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not write the system setup file." & vbNewLine & Err.Description, "User Error 1", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Try
            Dim sw As System.IO.StreamWriter
            ' CreateText creates the file for UTF-8 text. If it or any write throws, the Catch
            ' shows a warning, and any keys not yet written are absent from the file; a later read
            ' fills them with defaults.
            sw = System.IO.File.CreateText(strGivenIniPath)
            ' For example, a database path C:\Data\Wells.mdb is written as "Default Database Path:
            ' C:\Data\Wells.mdb", and the reader's Mid from position 24 recovers it.
            sw.WriteLine(cnstUserDatabasePath & " " & g_strDefaultDatabasePath)
            sw.WriteLine(cnstUserTempPath & " " & g_strDefaultTempFolder)
            sw.WriteLine(cnstUserLogPath & " " & g_strDefaultLogFolder)
            ' CStr of a Boolean gives "True" or "False", which the reader's CType converts back.
            sw.WriteLine(cnstSaveCopyOfEachFile & " " & CStr(g_blnSaveCopyOfEachFile))
            sw.WriteLine(cnstSaveCopyOfOriginal & " " & CStr(g_blnSaveCopyOfOriginal))
            sw.WriteLine(cnstNewDataOnly & " " & CStr(g_blnNewDataOnly))

            '[old comment] REGISTER SETUP FOR DATABASE TABLE:
            '    AllData
            sw.WriteLine(cnstFirstDataRowPos & " " & CStr(g_intFirstDataRowPosition))
            ' Patterns are written unquoted. Leading or trailing spaces in them survive the round
            ' trip, because the reader keeps everything after the first separator space.
            sw.WriteLine(cnstFirstDataRowPat & " " & g_strFirstDataRowPattern)
            sw.WriteLine(cnstSiteNamePos & " " & CStr(g_intSiteNamePosition))
            sw.WriteLine(cnstSiteNamePattern & " " & g_strSiteNamePattern)
            sw.WriteLine(cnstSiteNameDirection & " " & CStr(g_intSiteNameDirection))
            sw.WriteLine(cnstColumnPosDate & " " & CStr(g_intColumnIndexDate))
            sw.WriteLine(cnstColumnPosTime & " " & CStr(g_intColumnIndexTime))
            sw.WriteLine(cnstColumnPosValue & " " & CStr(g_intColumnIndexValue))
            sw.WriteLine(cnstMaxHeaderRows & " " & CStr(g_intMaxHeaderRows))
            sw.WriteLine(cnstPreResampling & " " & CStr(g_intPreResampling))

            ' Parameter names are written last. Line order does not matter to the reader.
            sw.WriteLine(cnstFieldNameGWE & " " & g_strFieldNameGWE)
            sw.WriteLine(cnstFieldNameFR & " " & g_strFieldNameFR)
            sw.WriteLine(cnstFieldNameFAS & " " & g_strFieldNameFAS)
            sw.WriteLine(cnstFieldNameBP & " " & g_strFieldNameBP)

            sw.Close()

        Catch ex As Exception
            ' Only the write phase reaches this message; a failed delete exits earlier with its
            ' own message.
            MessageBox.Show("Could not write the system setup file.", "User Error 2" & vbNewLine & Err.Description, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the Temp folder beside the executable, creating it if needed, regardless of the
    ''' configured g_strDefaultTempFolder. On failure it returns False, and strReturnPath may
    ''' already hold the path that could not be created.
    ''' </summary>
    Public Function GetTempDirectory(ByRef strReturnPath As String) As Boolean
        Try
            Dim strPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            strReturnPath = strPath & "\Temp"
            If Not System.IO.Directory.Exists(strReturnPath) Then
                System.IO.Directory.CreateDirectory(strReturnPath)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs one statement that returns no rows against the database file at strGivenDBPath, using a
    ''' new connection. True means the statement ran, whatever number of rows it touched. Any
    ''' failure shows the SQL text in a warning and returns False.
    ''' </summary>
    Public Function RunQuery(ByVal strGivenSQL As String, _
                             ByVal strGivenDBPath As String) As Boolean
        ' The shared connection object is repointed here, so its path is whatever the last caller
        ' set. This method and FindAllTableNames both set it before reading ConnectionString.
        g_objDbConnString.ConnectionFilePath = strGivenDBPath

        ' Each call gets its own connection built from the repointed shared object. The Finally
        ' closes it even when Open failed.
        Dim connection As New OleDb.OleDbConnection(g_objDbConnString.ConnectionString)
        Dim command As New OleDb.OleDbCommand
        Dim iReturnCode As Integer

        Try
            connection.Open()
            command.Connection = connection

            command.CommandText = strGivenSQL

            ' ExecuteNonQuery suits INSERT, UPDATE, DELETE and DDL statements. A SELECT would run,
            ' but its rows would be discarded.
            iReturnCode = command.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            ' The SQL is included so a failing statement can be identified from the dialog.
            MessageBox.Show("Unable to perform query: " & vbNewLine & _
                             Err.Description & vbNewLine & vbNewLine & _
                             strGivenSQL, _
                            "Warning", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)

            Return False
        Finally
            '-- close the connection object
            connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Makes strGivenTestingName unique among strReturnAllNames, ignoring case, by stepping a
    ''' two-digit suffix, then appends the result to the array. Both parameters are ByRef, so the
    ''' caller sees the final name and the grown array.
    ''' </summary>
    Public Function CreateUniqueTableName(ByRef strGivenTestingName As String, _
                                          ByRef strReturnAllNames() As String) As Boolean
        Try
            Dim intMatchedSuffix As Integer
            Dim intIndex As Integer
            Dim intTempSuffix As Integer
            Dim blnNameExisted As Boolean
            Dim strExistedName As String

            intTempSuffix = 0
            ' Each pass rescans the whole list, because a new suffix may collide with a different
            ' existing name.
            While (True)
                blnNameExisted = False
                For intIndex = 0 To UBound(strReturnAllNames)
                    strExistedName = strReturnAllNames(intIndex)
                    ' ToUpper on both sides makes "well" and "WELL" equal; Option Compare Text
                    ' would already do so for =.
                    If (strGivenTestingName.ToUpper = strExistedName.ToUpper) Then
                        blnNameExisted = True
                        ' Treats the last two characters as a numeric suffix. "Well01" gives 1, so
                        ' the next try is "Well02". A name matching an existing one but not ending
                        ' in two digits first gets "00" appended, so the next try ends in "01".
                        If Not Right(strGivenTestingName, 2) Like "##" Then
                            strGivenTestingName = strGivenTestingName & "00"
                        End If
                        ' Mid from Len-1 takes the last two characters, which are digits at this
                        ' point, so "Well07" gives 7.
                        intMatchedSuffix = CType(Mid(strGivenTestingName, Len(strGivenTestingName) - 1), _
                                       Integer)
                        Exit For
                    End If
                Next

                ' Trace with existing names Well and Well01 and test name "well". The first pass
                ' matches Well, appends 00, and steps suffix 0 to 1, giving well01. The second
                ' pass matches Well01 and steps suffix 1 to 2, giving well02. The third pass finds
                ' no match and exits.
                If blnNameExisted Then
                    intTempSuffix = intMatchedSuffix + 1
                    ' Below 10, a leading zero keeps two digits: 9 becomes "09", while 10 stays
                    ' "10". Past 99 the suffix becomes three digits, so Well99 becomes Well100.
                    If intTempSuffix < 10 Then
                        strGivenTestingName = Mid(strGivenTestingName, 1, Len(strGivenTestingName) - 2) & "0" & CStr(intTempSuffix)
                    Else
                        strGivenTestingName = Mid(strGivenTestingName, 1, Len(strGivenTestingName) - 2) & CStr(intTempSuffix)
                    End If
                Else
                    Exit While
                End If
            End While

            ' An empty array with upper bound -1 skips the scan and receives the name at index 0.
            ' When the array is Nothing, UBound throws during the scan, and the Catch returns
            ' False without changing it.
            ReDim Preserve strReturnAllNames(UBound(strReturnAllNames) + 1)
            strReturnAllNames(UBound(strReturnAllNames)) = strGivenTestingName
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Lists the names of the tables in the database file, as reported by the OLE DB schema rowset,
    ''' into strReturnName. The array is redimensioned to exactly the table count, so a database
    ''' without tables gives an empty array and True.
    ''' </summary>
    Public Function FindAllTableNames(ByRef strReturnName() As String, _
                                      ByVal strGivenDBPath As String, _
                                      ByVal blnSortAESC As Boolean) As Boolean
        g_objDbConnString.ConnectionFilePath = strGivenDBPath

        Dim connection As New OleDb.OleDbConnection(g_objDbConnString.ConnectionString)
        Dim dataTableInfoCodeTable As DataTable
        Dim strTableName As String
        Dim intRowIndex As Integer
        Dim intArrIndex As Integer

        Try
            connection.Open()

            ' The fourth restriction limits rows to TABLE_TYPE "TABLE", leaving out views and
            ' system tables. The first three restrictions (catalog, schema and name) are
            ' unrestricted.
            dataTableInfoCodeTable = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                                        New Object() {Nothing, Nothing, Nothing, "TABLE"})

            '-- reset array index
            intArrIndex = 0

            '-- set the array capacity
            ReDim strReturnName(dataTableInfoCodeTable.Rows.Count - 1)

            ' blnSortAESC does not sort anything: True keeps the provider's row order and False
            ' reverses it.
            For intRowIndex = 0 To dataTableInfoCodeTable.Rows.Count - 1
                '-- get the table name
                strTableName = dataTableInfoCodeTable.Rows(intRowIndex)("TABLE_NAME").ToString
                '-- set the value into the array according to the sort order
                If blnSortAESC Then
                    strReturnName(intArrIndex) = strTableName
                Else
                    ' With three rows A, B, C and False, index 0 goes to slot 2, index 1 to slot 1
                    ' and index 2 to slot 0, giving C, B, A.
                    strReturnName(dataTableInfoCodeTable.Rows.Count - 1 - intArrIndex) = strTableName
                End If
                '-- increasing the array index
                intArrIndex += 1
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Saves the resource at strGivenURL to strGivenPath with WebClient.DownloadFile, which
    ''' overwrites an existing file. Any failure shows an error and returns False.
    ''' </summary>
    Public Function DownloadFromUrl(ByVal strGivenURL As String, _
                                    ByVal strGivenPath As String) As Boolean
        Try
            Dim wcLocal As New System.Net.WebClient

            wcLocal.DownloadFile(strGivenURL, strGivenPath)

            Return True

        Catch ex As Exception
            MessageBox.Show("could not download the file." & vbNewLine & Err.Description, "System Error: " & Err.Number, _
                                              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the local version file in four steps. It makes sure the XML template exists, offering
    ''' the download dialog if not, then loads the template into a DataSet. It replaces the
    ''' FieldsValidValueList rows with four version rows and saves the whole DataSet to the version
    ''' file in the System folder beside the executable. It returns False at the first step that
    ''' fails.
    ''' </summary>
    Public Function CreateEmptyVersionFile() As Boolean
        Dim strTemplateFilePath As String

        ' The template path is fixed relative to the executable, in its Templates folder.
        strTemplateFilePath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) _
                                & "\Templates\ValidValueListTemplate.xml"
        Try
            ' Only a missing template opens the dialog. An existing template is used as it is.
            If Not System.IO.File.Exists(strTemplateFilePath) Then
                Dim dlgTemp As New frmDownload
                dlgTemp.SelectedServiceIndex = 1
                dlgTemp.StatusMessage = "The general Valid Value List template (xml file) is missing, please download it from our web site."
                dlgTemp.UserURL = "http://www.obviro.example"
                dlgTemp.ShowDialog()

                ' If the dialog reports success, the code goes on to read the template path. If
                ' that file is still absent, the reader below fails and the method returns False.
                If Not dlgTemp.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact OBVIRO for trouble shooting.", "System Error", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("The critical component is missing, please contact OBVIRO for trouble shooting." & vbNewLine & Err.Description, "System Error: " & Err.Number, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        '[old comment] if template file exist, it could be valid or invalid
        '[old comment] to be sure, will check it again at higher level

        Dim strVersionFilePath As String
        Dim dtsTemplate As New DataSet
        Dim dttTemplateVVL As New DataTable

        strVersionFilePath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) _
                                & "\System\RealFlow.version"
        Dim tmpReader As Xml.XmlTextReader = Nothing
        Try
            tmpReader = New Xml.XmlTextReader(strTemplateFilePath)
            ' With no resolver, external resources referenced by the document, such as DTDs or
            ' entities, are not fetched.
            tmpReader.XmlResolver = Nothing

            dtsTemplate.Clear()
            ' ReadXml loads every table in the file. All of them are written back out later, not
            ' only FieldsValidValueList.
            dtsTemplate.ReadXml(tmpReader)

            ' If the template lacks this table, the result is Nothing, Rows.Clear below throws,
            ' and the second Try returns False.
            dttTemplateVVL = dtsTemplate.Tables("FieldsValidValueList")

            tmpReader.Close()

        Catch ex As Exception
            If tmpReader IsNot Nothing Then
                tmpReader.Close()
            End If
            MessageBox.Show("XML file handler failed." & vbNewLine & Err.Description, "System error: " & Err.Number, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        Try
            ' The template's own rows are removed, so the written file holds only the four version
            ' rows in this table.
            dttTemplateVVL.Rows.Clear()

            Dim rowValidValueList As DataRow = dttTemplateVVL.NewRow()
            rowValidValueList("FieldTableName") = "RealFlowVersion"
            rowValidValueList("FieldName") = "RealFlow"
            ' The executing assembly's version fills three columns: version 2.3.15 gives
            ' FieldDataFormat 2, FieldValidValue 3 and FieldDescription 15. CompareVersionFile
            ' reads these columns back.
            rowValidValueList("FieldDataFormat") = Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major
            rowValidValueList("FieldValidValue") = Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor
            rowValidValueList("FieldDescription") = Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build
            rowValidValueList("FieldFlag") = False
            '[old comment] Now add row to table
            dttTemplateVVL.Rows.Add(rowValidValueList)

            ' The Template, Help and UpdateVersion rows start at 1, 0 and 0 in the same three
            ' columns.
            rowValidValueList = dttTemplateVVL.NewRow()
            rowValidValueList("FieldTableName") = "RealFlowVersion"
            rowValidValueList("FieldName") = "Template"
            rowValidValueList("FieldDataFormat") = "1"
            rowValidValueList("FieldValidValue") = "0"
            rowValidValueList("FieldDescription") = "0"
            rowValidValueList("FieldFlag") = False
            '[old comment] Now add row to table
            dttTemplateVVL.Rows.Add(rowValidValueList)

            rowValidValueList = dttTemplateVVL.NewRow()
            rowValidValueList("FieldTableName") = "RealFlowVersion"
            rowValidValueList("FieldName") = "Help"
            rowValidValueList("FieldDataFormat") = "1"
            rowValidValueList("FieldValidValue") = "0"
            rowValidValueList("FieldDescription") = "0"
            rowValidValueList("FieldFlag") = False
            '[old comment] Now add row to table
            dttTemplateVVL.Rows.Add(rowValidValueList)

            rowValidValueList = dttTemplateVVL.NewRow()
            rowValidValueList("FieldTableName") = "RealFlowVersion"
            rowValidValueList("FieldName") = "UpdateVersion"
            rowValidValueList("FieldDataFormat") = "1"
            rowValidValueList("FieldValidValue") = "0"
            rowValidValueList("FieldDescription") = "0"
            rowValidValueList("FieldFlag") = False
            '[old comment] Now add row to table
            dttTemplateVVL.Rows.Add(rowValidValueList)

            ' WriteXml with only a path writes data without schema. The System folder must already
            ' exist, or this call throws and the method returns False.
            dtsTemplate.WriteXml(strVersionFilePath)

            ' AcceptChanges after writing only marks the in-memory rows as unchanged; the file is
            ' already complete.
            dttTemplateVVL.AcceptChanges()
            dtsTemplate.AcceptChanges()
            dtsTemplate.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show("Write XML file failed." & vbNewLine & Err.Description, "System error: " & Err.Number, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the local version file and the web version file beside it, then sets a ByRef flag for
    ''' each of the program, template, help and update rows. It returns True only when both files
    ''' load and have rows. When it returns False, some or all flags still hold the values the
    ''' caller passed in.
    ''' </summary>
    Public Function CompareVersionFile(ByRef blnProgramNeedUpdate As Boolean, _
                                       ByRef blnTemplateNeedUpdate As Boolean, _
                                       ByRef blnHelpNeedUpdate As Boolean, _
                                       ByRef blnUpdatesNeedUpdate As Boolean) As Boolean
        Dim strLocalVersionPath As String
        Dim strWebVersionPath As String
        Dim dtsLocal As New DataSet
        Dim dttLocal As New DataTable
        Dim dtsWeb As New DataSet
        Dim dttWeb As New DataTable

        ' Both files are expected in the System folder beside the executable. The local one is the
        ' file that CreateEmptyVersionFile writes.
        strLocalVersionPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) _
                                & "\System\RealFlow.version"
        strWebVersionPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) _
                                & "\System\WebRealFlow.version"
        Dim tmpReader1 As Xml.XmlTextReader = Nothing
        Dim tmpReader2 As Xml.XmlTextReader = Nothing
        Try
            ' Both readers are created before either is read, and the Catch closes whichever
            ' exist. A missing or malformed file on either side therefore ends the method with
            ' False.
            tmpReader1 = New Xml.XmlTextReader(strLocalVersionPath)
            tmpReader2 = New Xml.XmlTextReader(strWebVersionPath)
            tmpReader1.XmlResolver = Nothing
            tmpReader2.XmlResolver = Nothing

            dtsLocal.Clear()
            dtsWeb.Clear()

            dtsLocal.ReadXml(tmpReader1)
            ' A file without a FieldsValidValueList table leaves this Nothing. The Rows.Count
            ' check below then throws into the second Catch.
            dttLocal = dtsLocal.Tables("FieldsValidValueList")
            dtsWeb.ReadXml(tmpReader2)
            dttWeb = dtsWeb.Tables("FieldsValidValueList")

            tmpReader1.Close()
            tmpReader2.Close()

        Catch ex As Exception
            If tmpReader1 IsNot Nothing Then
                tmpReader1.Close()
            End If
            If tmpReader2 IsNot Nothing Then
                tmpReader2.Close()
            End If
            MessageBox.Show("XML file handler failed." & vbNewLine & Err.Description, "System error: " & Err.Number, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        Try

            ' An empty table on either side is reported and treated as failure, not as needing
            ' updates.
            If dttLocal.Rows.Count = 0 Then
                MessageBox.Show("Local XML file has no value inside.", "Error: Unknown", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If dttWeb.Rows.Count = 0 Then
                MessageBox.Show("Web XML file has no value inside.", "Error: Unknown", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Dim rowLocal As DataRow
            Dim rowWeb As DataRow
            Dim intRowIndex As Integer

            ' Each holder starts as a parameterless instance. A kind with no matching row in a
            ' file is compared in that state.
            Dim verLocalProgram As New EltaTix.clsValidValueList
            Dim verLocalTemplate As New EltaTix.clsValidValueList
            Dim verLocalHelp As New EltaTix.clsValidValueList
            Dim verLocalUpdate As New EltaTix.clsValidValueList

            Dim verWebProgram As New EltaTix.clsValidValueList
            Dim verWebTemplate As New EltaTix.clsValidValueList
            Dim verWebHelp As New EltaTix.clsValidValueList
            Dim verWebUpdate As New EltaTix.clsValidValueList

            ' Rows are matched by FieldTableName and FieldName using late-bound = under Option
            ' Compare Text, so case is ignored. If a name appears twice, the later row wins.
            For intRowIndex = 0 To dttLocal.Rows.Count - 1
                rowLocal = dttLocal.Rows(intRowIndex)

                If rowLocal("FieldTableName") = "RealFlowVersion" Then
                    If rowLocal("FieldName") = "RealFlow" Then
                        ' The six columns are passed in the same order CreateEmptyVersionFile
                        ' fills them.
                        verLocalProgram = New EltaTix.clsValidValueList(rowLocal("FieldTableName").ToString, _
                                                                              rowLocal("FieldName").ToString, _
                                                                              rowLocal("FieldDataFormat").ToString, _
                                                                              rowLocal("FieldValidValue").ToString, _
                                                                              rowLocal("FieldDescription").ToString, _
                                                                              CType(rowLocal("FieldFlag"), Boolean))
                    End If

                    If rowLocal("FieldName") = "Template" Then
                        verLocalTemplate = New EltaTix.clsValidValueList(rowLocal("FieldTableName").ToString, _
                                                                               rowLocal("FieldName").ToString, _
                                                                               rowLocal("FieldDataFormat").ToString, _
                                                                               rowLocal("FieldValidValue").ToString, _
                                                                               rowLocal("FieldDescription").ToString, _
                                                                               CType(rowLocal("FieldFlag"), Boolean))
                    End If

                    If rowLocal("FieldName") = "Help" Then
                        verLocalHelp = New EltaTix.clsValidValueList(rowLocal("FieldTableName").ToString, _
                                                                           rowLocal("FieldName").ToString, _
                                                                           rowLocal("FieldDataFormat").ToString, _
                                                                           rowLocal("FieldValidValue").ToString, _
                                                                           rowLocal("FieldDescription").ToString, _
                                                                           CType(rowLocal("FieldFlag"), Boolean))
                    End If

                    If rowLocal("FieldName") = "UpdateVersion" Then
                        verLocalUpdate = New EltaTix.clsValidValueList(rowLocal("FieldTableName").ToString, _
                                                                             rowLocal("FieldName").ToString, _
                                                                             rowLocal("FieldDataFormat").ToString, _
                                                                             rowLocal("FieldValidValue").ToString, _
                                                                             rowLocal("FieldDescription").ToString, _
                                                                             CType(rowLocal("FieldFlag"), Boolean))
                    End If
                End If
            Next

            ' The web file is matched by the same rules, into its own four holders.
            For intRowIndex = 0 To dttWeb.Rows.Count - 1
                rowWeb = dttWeb.Rows(intRowIndex)

                If rowWeb("FieldTableName") = "RealFlowVersion" Then
                    If rowWeb("FieldName") = "RealFlow" Then
                        verWebProgram = New EltaTix.clsValidValueList(rowWeb("FieldTableName").ToString, _
                                                                            rowWeb("FieldName").ToString, _
                                                                            rowWeb("FieldDataFormat").ToString, _
                                                                            rowWeb("FieldValidValue").ToString, _
                                                                            rowWeb("FieldDescription").ToString, _
                                                                            CType(rowWeb("FieldFlag"), Boolean))
                    End If

                    If rowWeb("FieldName") = "Template" Then
                        verWebTemplate = New EltaTix.clsValidValueList(rowWeb("FieldTableName").ToString, _
                                                                             rowWeb("FieldName").ToString, _
                                                                             rowWeb("FieldDataFormat").ToString, _
                                                                             rowWeb("FieldValidValue").ToString, _
                                                                             rowWeb("FieldDescription").ToString, _
                                                                             CType(rowWeb("FieldFlag"), Boolean))
                    End If

                    If rowWeb("FieldName") = "Help" Then
                        verWebHelp = New EltaTix.clsValidValueList(rowWeb("FieldTableName").ToString, _
                                                                         rowWeb("FieldName").ToString, _
                                                                         rowWeb("FieldDataFormat").ToString, _
                                                                         rowWeb("FieldValidValue").ToString, _
                                                                         rowWeb("FieldDescription").ToString, _
                                                                         CType(rowWeb("FieldFlag"), Boolean))
                    End If

                    If rowWeb("FieldName") = "UpdateVersion" Then
                        verWebUpdate = New EltaTix.clsValidValueList(rowWeb("FieldTableName").ToString, _
                                                                           rowWeb("FieldName").ToString, _
                                                                           rowWeb("FieldDataFormat").ToString, _
                                                                           rowWeb("FieldValidValue").ToString, _
                                                                           rowWeb("FieldDescription").ToString, _
                                                                           CType(rowWeb("FieldFlag"), Boolean))
                    End If
                End If
            Next

            ' Or evaluates both sides, and either holder being Nothing forces the flag True.
            If verLocalProgram Is Nothing Or verWebProgram Is Nothing Then
                blnProgramNeedUpdate = True
            Else
                ' SimplyOldererThan is called only when SimplySameAs finds a difference, and its
                ' result becomes the flag directly.
                If verLocalProgram.SimplySameAs(verWebProgram) Then
                    blnProgramNeedUpdate = False
                Else
                    blnProgramNeedUpdate = verLocalProgram.SimplyOldererThan(verWebProgram)
                End If
            End If

            If verLocalTemplate Is Nothing Or verWebTemplate Is Nothing Then
                blnTemplateNeedUpdate = True
            Else
                If verLocalTemplate.SimplySameAs(verWebTemplate) Then
                    blnTemplateNeedUpdate = False
                Else
                    blnTemplateNeedUpdate = verLocalTemplate.SimplyOldererThan(verWebTemplate)
                End If
            End If

            If verLocalHelp Is Nothing Or verWebHelp Is Nothing Then
                blnHelpNeedUpdate = True
            Else
                If verLocalHelp.SimplySameAs(verWebHelp) Then
                    blnHelpNeedUpdate = False
                Else
                    blnHelpNeedUpdate = verLocalHelp.SimplyOldererThan(verWebHelp)
                End If
            End If

            If verLocalUpdate Is Nothing Or verWebUpdate Is Nothing Then
                blnUpdatesNeedUpdate = True
            Else
                If verLocalUpdate.SimplySameAs(verWebUpdate) Then
                    blnUpdatesNeedUpdate = False
                Else
                    blnUpdatesNeedUpdate = verLocalUpdate.SimplyOldererThan(verWebUpdate)
                End If
            End If

            ' Reaching this point means all four flags were assigned.
            Return True
        Catch ex As Exception
            MessageBox.Show("XML file comparation failed." & vbNewLine & Err.Description, "System error: " & Err.Number, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Changes the process working directory to the folder of an existing file, so later relative
    ''' paths resolve there. A path that is Nothing, empty or nonexistent leaves the directory
    ''' unchanged.
    ''' </summary>
    Public Sub ResetCurrentDirectory_AfterFileReturned(ByVal strGivenFilePath As String)

        Try
            If (Not strGivenFilePath Is Nothing) AndAlso Len(strGivenFilePath) <> 0 Then
                If System.IO.File.Exists(strGivenFilePath) Then
                    ' For a file at C:\Data\Site1.csv, the working directory becomes C:\Data.
                    System.Environment.CurrentDirectory = System.IO.Path.GetDirectoryName(strGivenFilePath)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Pushes pending grid and row edits into dtbGivenDataTable, then sets blnReturnChanged True if
    ''' any row is not Unchanged. It never sets the flag False, so the caller must clear it
    ''' beforehand. A Nothing table returns False with the flag untouched.
    ''' </summary>
    Public Function FinalScanDatagrid(ByRef dtvGivenDataGridView As DataGridView, _
                                      ByRef dtbGivenDataTable As DataTable, _
                                      ByRef blnReturnChanged As Boolean) As Boolean
        Dim iIndex As Integer
        Try
            '[old comment] do nothing, if target table is missing
            If dtbGivenDataTable Is Nothing Then
                Return False
            End If

            ' Moving the current cell to the first cell ends an edit in progress in another cell,
            ' committing its value to the bound row.
            If dtvGivenDataGridView.RowCount > 0 Then
                dtvGivenDataGridView.CurrentCell = dtvGivenDataGridView.Rows(0).Cells(0)
            End If

            '[old comment] this is to refresh the data table with the current data view setting (data table name)
            '[old comment] in case the user changed something in hidden table
            For iIndex = 0 To dtbGivenDataTable.Rows.Count - 1
                ' EndEdit turns any proposed values a row still holds into current values, so
                ' RowState reflects them in the next loop.
                dtbGivenDataTable.Rows.Item(iIndex).EndEdit()
            Next
            '[old comment] if there is any changes, all rows will be committed as changed
            For iIndex = 0 To dtbGivenDataTable.Rows.Count - 1
                ' Added, Modified and Deleted rows all count as changes, and the scan stops at the
                ' first one.
                If dtbGivenDataTable.Rows(iIndex).RowState <> DataRowState.Unchanged Then
                    blnReturnChanged = True
                    Exit For
                End If
            Next iIndex

            ' True here means the table was scanned. The flag, not the return value, says whether
            ' anything changed.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returns True on exception as well. Only a missing table gives False, so the return
            ' value does not signal failure. The edits could not all be ended, so the caller is
            ' told there may be changes to save.
            blnReturnChanged = True
            Return True
        End Try
    End Function

End Module
