' Keeps the program's settings object g_objEpiphinyConfig in sync with a one-row XML configuration
' file, and creates XML files from templates kept in the application's Templates folder. Reading
' falls back to writing when the file is absent. Writing first copies the template into place,
' then reuses the columns found in that file as its schema and replaces its only row with the
' current settings. Boolean settings travel as ON/OFF text through two private converters, so the
' read and write paths must stay symmetric. When a template itself is missing, a modal download
' dialog must succeed before any copy is made, and failures are reported in message boxes with a
' False result.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data
Imports System.Xml
Imports System.Windows.Forms
Imports ADODB
Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup
    ' Name of ACCESS tables
    Public gTDATA As String = g_objPublic.TableName.tData
    ''' <summary>
    ''' These names, like gTDATA above, are copied from g_objPublic.TableName once, when the
    ''' module's fields are initialized on first use of any module member, so a later change to
    ''' g_objPublic.TableName is not reflected here.
    ''' </summary>
    Public gTLOCATION As String = g_objPublic.TableName.tLocation
    Public gTLAYER As String = g_objPublic.TableName.tLayer
    Public gTLIMITS As String = g_objPublic.TableName.tLimits
    Public gTLOCATION_Dynamic As String = g_objPublic.TableName.tLocationDynamic
    Public gTPARAMETER_Dynamic As String = g_objPublic.TableName.tParameterDynamic
    Public gTRESULT_Dynamic As String = g_objPublic.TableName.tResultDynamic

    ' Name of ACCESS queries, also the MDB-file
    Public TEMPTABLENAME As String = g_objPublic.TableName.TEMPTABLENAME
    ''' <summary>
    ''' The temporary table and query names follow the same one-time copy from
    ''' g_objPublic.TableName.
    ''' </summary>
    Public TEMPTABLENAME1 As String = g_objPublic.TableName.TEMPTABLENAME1
    Public TEMPQUERYNAME As String = g_objPublic.TableName.TEMPQUERYNAME

    ''' <summary>
    ''' Loads the file at g_objEpiphinyConfig.DefaultConfigTemplatePath into g_objEpiphinyConfig and
    ''' returns True on success. When the file is absent it reads nothing and hands off to
    ''' WriteEpiphinyConfigurationTemplateFile instead. That call creates the file from the template
    ''' and saves the current in-memory values into it, so on first run those values win over the
    ''' template's.
    ''' </summary>
    Public Function ReadEpiphinyConfigurationTemplateFile() As Boolean
        Try
            Dim strFileFullPath As String = g_objEpiphinyConfig.DefaultConfigTemplatePath
            If Not System.IO.File.Exists(strFileFullPath) Then
                Return WriteEpiphinyConfigurationTemplateFile()
            End If
            Dim objDataSet As New DataSet
            Dim xmlRowTempEpiphinyConfig As System.Data.DataRow
            Dim xmlTableEpiphinyConfig As New DataTable
            Try
                Using xmlReader As New XmlTextReader(strFileFullPath)
                ' With no resolver, external DTDs or entities referenced by the file are not
                ' fetched, so only the file's own content is parsed.
                xmlReader.XmlResolver = Nothing
                objDataSet.Clear()
                ' ReadXml infers tables and columns from the XML itself. The EpiphinyConfiguration
                ' element becomes the table looked up next, and Tables returns Nothing when no
                ' such element exists, which is handled below.
                objDataSet.ReadXml(xmlReader)
                xmlTableEpiphinyConfig = objDataSet.Tables("EpiphinyConfiguration")
                xmlReader.Close()
                End Using
            Catch ex As Exception
                ' Parse and I/O errors from the reader land here, so a malformed or unreadable
                ' file is reported apart from a well-formed file with the wrong content.
                MessageBox.Show("EPIPHINY configuration template file XML-handler failed." & vbCrLf & vbCrLf & _
                    strFileFullPath, _
                    "System error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
            ' A well-formed file with no EpiphinyConfiguration element ends up here.
            If xmlTableEpiphinyConfig Is Nothing Then
                MessageBox.Show("EPIPHINY configuration template file format is invalid." & vbCrLf & vbCrLf & _
                   strFileFullPath, _
                   "System error", _
                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Check number of rows
            If xmlTableEpiphinyConfig.Rows.Count <> 1 Then
                ' Only Rows(0) is read, so both zero and several EpiphinyConfiguration elements
                ' are refused; for example, two elements give Count 2 and the function returns
                ' False.
                MessageBox.Show("EPIPHINY configuration template file format is invalid." & vbCrLf & vbCrLf & _
                   strFileFullPath, _
                   "System error", _
                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Read Epiphin Configurations
            xmlRowTempEpiphinyConfig = xmlTableEpiphinyConfig.Rows(0)
            ' This replaces the path the file was just read from with the path stored inside it,
            ' so later writes go to whatever location the file names. Any column named below that
            ' the file lacks makes Item throw. The outer Catch then returns False, with the fields
            ' assigned before that point already changed.
            g_objEpiphinyConfig.DefaultConfigTemplatePath = xmlRowTempEpiphinyConfig.Item("DefaultConfigTemplatePath").ToString
            g_objEpiphinyConfig.DefaultUserInterfaceTemplate = xmlRowTempEpiphinyConfig.Item("DefaultUserInterfaceTemplate").ToString
            g_objEpiphinyConfig.DefaultUserName = xmlRowTempEpiphinyConfig.Item("DefaultUserName").ToString
            Try
                ' An empty or non-numeric value makes CInt throw. The error is swallowed, so the
                ' previous AiFolderSelectIndex stays and loading continues.
                g_objEpiphinyConfig.AiFolderSelectIndex = CInt(xmlRowTempEpiphinyConfig.Item("AiFolderSelectIndex").ToString)
            Catch ex As Exception
            End Try
            g_objEpiphinyConfig.DefaultWorkingOnFolder = xmlRowTempEpiphinyConfig.Item("DefaultWorkingOnFolder").ToString
            g_objEpiphinyConfig.DefaultWorklogFolder = xmlRowTempEpiphinyConfig.Item("DefaultWorklogFolder").ToString
            g_objEpiphinyConfig.DefaultTempFolder = xmlRowTempEpiphinyConfig.Item("DefaultTempFolder").ToString
            ' Flags are stored as ON/OFF text. Only ON becomes True, so a blank cell, OFF or any
            ' other text reads as False.
            g_objEpiphinyConfig.HideInstantHelp = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("HideInstantHelp").ToString)
            g_objEpiphinyConfig.AskBeforeExit = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("AskBeforeExit"))
            g_objEpiphinyConfig.PrintLogWhenExit = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("PrintLogWhenExit").ToString)
            g_objEpiphinyConfig.RunTalneLioWhenEpiphinyStarts = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("RunTalneLioWhenEpiphinyStarts").ToString)
            g_objEpiphinyConfig.RunTalneLioWhenWindowsStarts = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("RunTalneLioWhenWindowsStarts").ToString)
            g_objEpiphinyConfig.SystemNewsOnly = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("SystemNewsOnly").ToString)
            g_objEpiphinyConfig.InstantVariable1 = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("InstantVariable1").ToString)
            g_objEpiphinyConfig.InstantVariable2 = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("InstantVariable2").ToString)
            g_objEpiphinyConfig.UsingSystemCurrent = cSpecialOnOffToBoolean(xmlRowTempEpiphinyConfig.Item("UsingSystemCurrent").ToString)
            ' Unlike the fields above, slots 1 to 8 receive the cell values without ToString,
            ' relying on Option Strict Off to convert them to the list's element type.
            g_objEpiphinyConfig.RecentProjectList(1) = xmlRowTempEpiphinyConfig.Item("RecentProjectList1")
            g_objEpiphinyConfig.RecentProjectList(2) = xmlRowTempEpiphinyConfig.Item("RecentProjectList2")
            g_objEpiphinyConfig.RecentProjectList(3) = xmlRowTempEpiphinyConfig.Item("RecentProjectList3")
            g_objEpiphinyConfig.RecentProjectList(4) = xmlRowTempEpiphinyConfig.Item("RecentProjectList4")
            g_objEpiphinyConfig.RecentProjectList(5) = xmlRowTempEpiphinyConfig.Item("RecentProjectList5")
            g_objEpiphinyConfig.RecentProjectList(6) = xmlRowTempEpiphinyConfig.Item("RecentProjectList6")
            g_objEpiphinyConfig.RecentProjectList(7) = xmlRowTempEpiphinyConfig.Item("RecentProjectList7")
            g_objEpiphinyConfig.RecentProjectList(8) = xmlRowTempEpiphinyConfig.Item("RecentProjectList8")
            ' Element names differ from property names here: SamplingOptimizer, AquaTrueVue and
            ' TransducerDataFastLane feed the Exe properties, and the write function uses the same
            ' mapping in reverse.
            g_objEpiphinyConfig.ExeSamplingOptimizer = xmlRowTempEpiphinyConfig.Item("SamplingOptimizer").ToString
            g_objEpiphinyConfig.ExeAquaTrueVue = xmlRowTempEpiphinyConfig.Item("AquaTrueVue").ToString
            g_objEpiphinyConfig.ExeSensorDataFastLane = xmlRowTempEpiphinyConfig.Item("TransducerDataFastLane").ToString
            xmlTableEpiphinyConfig.Dispose()
            objDataSet.Dispose()
            Return True
        Catch ex As Exception
            ' Errors outside the XML read, such as a missing column, surface here. The Catch fills
            ' Err, so its Description and Number describe the caught exception.
            MessageBox.Show("Error at Function_ReadEpiphinyConfigurationTemplateFile" & vbCrLf & _
                Err.Description, _
                "Error: " & Err.Number.ToString, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves g_objEpiphinyConfig to the configuration file and returns True on success. It builds
    ''' no schema of its own: it reads the existing file, or a fresh template copy when the file is
    ''' absent, and reuses the columns ReadXml infers. Every property written below must therefore
    ''' already exist as an element in that file.
    ''' </summary>
    Public Function WriteEpiphinyConfigurationTemplateFile() As Boolean
        Try
            Dim strFileFullPath As String = g_objEpiphinyConfig.DefaultConfigTemplatePath
            If Not System.IO.File.Exists(strFileFullPath) Then
                ' On first use the file is created from the application template. If that copy or
                ' its download fails, nothing is written.
                If Not MakeCopyFromLatestTemplate_EpiphinyConfiguration() Then Return False
            End If
            Dim objDataSet As New DataSet
            Dim xmlRowTempEpiphinyConfig As System.Data.DataRow
            Dim xmlTableEpiphinyConfig As New DataTable
            Try
                Using xmlReader As New XmlTextReader(strFileFullPath)
                xmlReader.XmlResolver = Nothing
                objDataSet.Clear()
                objDataSet.ReadXml(xmlReader)
                xmlTableEpiphinyConfig = objDataSet.Tables("EpiphinyConfiguration")
                xmlReader.Close()
                End Using
            Catch ex As Exception
                MessageBox.Show("EPIPHINY configuration template file XML-handler failed." & vbCrLf & vbCrLf & _
                    strFileFullPath, _
                    "System error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
            ' Without the EpiphinyConfiguration table there are no columns to fill, so writing is
            ' abandoned.
            If xmlTableEpiphinyConfig Is Nothing Then
                MessageBox.Show("EPIPHINY configuration template file format is invalid." & vbCrLf & vbCrLf & _
                   strFileFullPath, _
                   "System error", _
                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Clearing the rows keeps the inferred columns but drops the old values. The file
            ' therefore always ends up with exactly one row, which is what the read function
            ' requires.
            xmlTableEpiphinyConfig.Rows.Clear()
            xmlRowTempEpiphinyConfig = xmlTableEpiphinyConfig.NewRow()
            xmlRowTempEpiphinyConfig.Item("DefaultConfigTemplatePath") = g_objEpiphinyConfig.DefaultConfigTemplatePath
            xmlRowTempEpiphinyConfig.Item("DefaultUserInterfaceTemplate") = g_objEpiphinyConfig.DefaultUserInterfaceTemplate
            xmlRowTempEpiphinyConfig.Item("DefaultUserName") = g_objEpiphinyConfig.DefaultUserName
            ' Saved as a number; the read side parses it back with CInt and keeps the old value if
            ' parsing fails.
            xmlRowTempEpiphinyConfig.Item("AiFolderSelectIndex") = g_objEpiphinyConfig.AiFolderSelectIndex
            xmlRowTempEpiphinyConfig.Item("DefaultWorkingOnFolder") = g_objEpiphinyConfig.DefaultWorkingOnFolder
            xmlRowTempEpiphinyConfig.Item("DefaultWorklogFolder") = g_objEpiphinyConfig.DefaultWorklogFolder
            xmlRowTempEpiphinyConfig.Item("DefaultTempFolder") = g_objEpiphinyConfig.DefaultTempFolder
            ' Booleans are written as ON or OFF, the only spellings the read side maps back, so a
            ' True saved here reads back as True.
            xmlRowTempEpiphinyConfig.Item("HideInstantHelp") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.HideInstantHelp)
            xmlRowTempEpiphinyConfig.Item("AskBeforeExit") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.AskBeforeExit)
            xmlRowTempEpiphinyConfig.Item("PrintLogWhenExit") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.PrintLogWhenExit)
            xmlRowTempEpiphinyConfig.Item("RunTalneLioWhenEpiphinyStarts") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.RunTalneLioWhenEpiphinyStarts)
            xmlRowTempEpiphinyConfig.Item("RunTalneLioWhenWindowsStarts") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.RunTalneLioWhenWindowsStarts)
            xmlRowTempEpiphinyConfig.Item("UsingSystemCurrent") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.UsingSystemCurrent)
            xmlRowTempEpiphinyConfig.Item("SystemNewsOnly") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.SystemNewsOnly)
            xmlRowTempEpiphinyConfig.Item("InstantVariable1") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.InstantVariable1)
            xmlRowTempEpiphinyConfig.Item("InstantVariable2") = cSpecialBooleanToOnOff(g_objEpiphinyConfig.InstantVariable2)
            ' Slots 1 to 8 map to RecentProjectList1 through RecentProjectList8; any slot outside
            ' that range is not saved.
            xmlRowTempEpiphinyConfig.Item("RecentProjectList1") = g_objEpiphinyConfig.RecentProjectList(1)
            xmlRowTempEpiphinyConfig.Item("RecentProjectList2") = g_objEpiphinyConfig.RecentProjectList(2)
            xmlRowTempEpiphinyConfig.Item("RecentProjectList3") = g_objEpiphinyConfig.RecentProjectList(3)
            xmlRowTempEpiphinyConfig.Item("RecentProjectList4") = g_objEpiphinyConfig.RecentProjectList(4)
            xmlRowTempEpiphinyConfig.Item("RecentProjectList5") = g_objEpiphinyConfig.RecentProjectList(5)
            xmlRowTempEpiphinyConfig.Item("RecentProjectList6") = g_objEpiphinyConfig.RecentProjectList(6)
            xmlRowTempEpiphinyConfig.Item("RecentProjectList7") = g_objEpiphinyConfig.RecentProjectList(7)
            xmlRowTempEpiphinyConfig.Item("RecentProjectList8") = g_objEpiphinyConfig.RecentProjectList(8)
            xmlRowTempEpiphinyConfig.Item("SamplingOptimizer") = g_objEpiphinyConfig.ExeSamplingOptimizer
            xmlRowTempEpiphinyConfig.Item("AquaTrueVue") = g_objEpiphinyConfig.ExeAquaTrueVue
            xmlRowTempEpiphinyConfig.Item("TransducerDataFastLane") = g_objEpiphinyConfig.ExeSensorDataFastLane
            xmlTableEpiphinyConfig.Rows.Add(xmlRowTempEpiphinyConfig)
            ' WriteXml rewrites the whole DataSet and replaces the file. DefaultConfigTemplatePath
            ' is the same path checked and read above, since nothing in between changes it.
            objDataSet.WriteXml(g_objEpiphinyConfig.DefaultConfigTemplatePath)
            xmlTableEpiphinyConfig.Dispose()
            objDataSet.Dispose()
            Return True
        Catch ex As Exception
            ' Failures here, including a column the file lacks, show the caught error's
            ' description and number and return False.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ensures the configuration file exists by copying Templates\EpiphinyConfiguration.xml from
    ''' the application folder to DefaultConfigTemplatePath. If the template itself is missing, a
    ''' download dialog is shown first, and only a successful download lets the copy go ahead.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_EpiphinyConfiguration() As Boolean
        Try
            ' Make a copy of EpiphinyConfiguration in template, ask from website if it is missing
            Dim strTemplatePath As String = g_strApplPath & "\Templates\EpiphinyConfiguration.xml"
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for EPIPHINY configuration is missing, " & vbCrLf & _
                    strTemplatePath & vbCrLf & _
                    "will download it.", _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownload As New EltaTix.frmDownload()
                Dim item As New EltaTix.clsDownloadItem()
                ' The download item is built from strTemplatePath, the same path the copy below
                ' reads from.
                item.SetValuesByLocalPath(strTemplatePath, "")
                frmDownload.UserSelectedDownloadItem = item
                frmDownload.StatusMessage = "EPIPHINY configuration template (xml file) is missing, please download it from our web site."
                frmDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                ' ShowDialog blocks until the user closes the form; SuccessfullyDone then decides
                ' whether to continue.
                frmDownload.ShowDialog()
                If frmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return False
                End If
            End If
            ' Copy it to where it should be when EPIPHINY is used for the first time.
            File.Copy(strTemplatePath, g_objEpiphinyConfig.DefaultConfigTemplatePath, True)
            ' Reached only after the copy succeeds. File.Copy with True replaces any existing
            ' configuration file. If the template is still absent after a reported successful
            ' download, File.Copy throws and the Catch returns False.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The inverse of cSpecialOnOffToBoolean for values written to the configuration file: True
    ''' gives ON and False gives OFF.
    ''' </summary>
    Private Function cSpecialBooleanToOnOff(ByVal blnGivenValue As Boolean) As String
        ' Convert to ON/OFF if it is boolean value
        If blnGivenValue Then
            Return "ON"
        Else
            Return "OFF"
        End If
    End Function

    ''' <summary>
    ''' Only the string ON gives True; Nothing, empty and any other text give False. The Or
    ''' evaluates both sides, and Len returns 0 for Nothing, so a null argument still takes the
    ''' first branch.
    ''' </summary>
    Private Function cSpecialOnOffToBoolean(ByVal strGivenValue As String) As Boolean
        ' Convert to boolean value if it is "ON/OFF"
        If strGivenValue Is Nothing Or Len(strGivenValue) = 0 Then
            Return False
        ElseIf strGivenValue = "ON" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each of the nine ExamMata functions, this one and the eight below, only checks that the
    ''' given path names an existing file. The file is neither opened nor validated, so True does
    ''' not mean its data is readable.
    ''' </summary>
    Public Function ExamMataDataset(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    Public Function ExamMataParameter(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    Public Function ExamMataLocation(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    Public Function ExamMataSampleDate(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    Public Function ExamMataLimits(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    ''' <summary>
    ''' The same existence test, applied to a UI query file path. A path naming a directory returns
    ''' False, since File.Exists is False for directories.
    ''' </summary>
    Public Function ExamMataUIQuery(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    Public Function ExamMataUIChart(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    Public Function ExamMataUIReport(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    ''' <summary>
    ''' Nothing or an empty path also returns False, because File.Exists reports False for those
    ''' instead of throwing.
    ''' </summary>
    Public Function ExamMataUIModule(ByVal strGivenPath As String) As Boolean
        ' Make sure the file exist
        If Not System.IO.File.Exists(strGivenPath) Then
            Return False ' Database file not exist
        End If
        Return True
    End Function

    ''' <summary>
    ''' Follows the same template flow as the configuration copy, but uses
    ''' Templates\EpiphinyProject.xml and a caller-chosen destination, which is overwritten if it
    ''' already exists.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_Project(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' Make a copy of EpiphinyProject in template, ask from website if it is missing
            Dim strTemplatePath As String = g_strApplPath & "\Templates\EpiphinyProject.xml"
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for EPIPHINY Project is missing, " & vbCrLf & _
                    strTemplatePath & vbCrLf & _
                    "will download it.", _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownload As New EltaTix.frmDownload()
                Dim item As New EltaTix.clsDownloadItem()
                item.SetValuesByLocalPath(strTemplatePath, "")
                frmDownload.UserSelectedDownloadItem = item
                frmDownload.StatusMessage = "XML template for EPIPHINY Project is missing, please download it from our web site."
                frmDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownload.ShowDialog()
                ' Without a successful download there is no template to copy, so the caller gets
                ' False and no destination file is created.
                If frmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return False
                End If
            End If
            ' Copy it to where it should be
            File.Copy(strTemplatePath, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies Templates\MetaDataset.xml to the given destination, with the same download fallback
    ''' and overwrite behaviour. An invalid or unreachable destination makes File.Copy throw, which
    ''' the Catch reports and returns as False.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_DatasetMeta(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' Make a copy of Data Processing Metadata in template, ask from website if it is missing
            Dim strTemplatePath As String = g_strApplPath & "\Templates\MetaDataset.xml"
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for Dataset is missing, " & vbCrLf & _
                    strTemplatePath & vbCrLf & _
                    "will download it.", _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownload As New EltaTix.frmDownload()
                Dim item As New EltaTix.clsDownloadItem()
                item.SetValuesByLocalPath(strTemplatePath, "")
                frmDownload.UserSelectedDownloadItem = item
                frmDownload.StatusMessage = "XML template for Dataset (xml file) is missing, please download it from our web site."
                frmDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownload.ShowDialog()
                If frmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return False
                End If
            End If
            ' Copy it to where it should be
            File.Copy(strTemplatePath, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function
End Module
End Namespace
