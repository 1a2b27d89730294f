' Holds the settings of one project: its name and root folder, the folders and XML template files
' derived from the project folder, the selected database with its connection object, and who
' created and last opened it. A new project gets its layout from
' InitilizeDefaultDirectoryAndTemplateNames, and CreatDirectoryStructure then makes those folders
' on disk. ReadFromEpiFile loads an existing project from its .epi file. It first registers the
' file in a shared lock list. If the file has moved, it rewrites every stored path to the new
' folder and saves the file again. The two save methods write the properties back as a single row
' of the same table, and RemoveEpiFromLockList takes the lock entry out again.
Option Explicit On

Imports EltaTix
Imports System.Data.OleDb
Imports System.Xml
Imports System.Data
Imports System.Data.DataSet
Imports System.Text.StringBuilder
Imports SensorDataFastLane
Imports System.Xml.XPath
Imports System.IO

Namespace EPIPHINY

''' <summary>
''' Each path property only stores a string: setting one never recomputes the others, and only the
''' methods that touch the disk check whether a path exists.
''' </summary>
Public Class clsEpiphinyProject
#Region "Private variables"

	''' <summary>
	''' The project name and the root folder are the two inputs from which
	''' InitilizeDefaultDirectoryAndTemplateNames derives every other path; when either is empty,
	''' all derived paths become empty strings.
	''' </summary>
	Private m_strProjectName As String = ""
	Private m_strDirProjectRoot As String = ""
	''' <summary>
	''' The project folder, normally the root plus "\" plus the project name; ReadFromEpiFile
	''' compares the stored value with the folder the .epi file actually sits in to detect a moved
	''' project.
	''' </summary>
	Private m_strDirProjectCurrent As String = ""
	''' <summary>
	''' Full path of the project's .epi file, the XML file read by ReadFromEpiFile and rewritten by
	''' SaveEpiphinyProjectTemplate.
	''' </summary>
	Private m_strProjectTemplatePath As String = ""
	'Project db connection variables
	Private m_strCurrentDB As String = ""
	''' <summary>
	''' Database type index. The property setter keeps it in the range 0 to 3 and stores -1 for any
	''' value outside it. At 0 the database string is a file path. Any value above 0 makes
	''' ReadSelectedDatabaseType treat the stored database string as "database@server".
	''' </summary>
	Private m_intCurrentDBTypeIndex As Integer = 0
	''' <summary>
	''' Created together with the instance, so it already exists when the constructors call
	''' InitilizeDefaultDirectoryAndTemplateNames, which runs InitializeAll on it.
	''' </summary>
	Private m_objSqlConnection As New clsConnectionSQL
	'Meta data directories
	Private m_strDirMetaDataset As String = ""
	Private m_strDirMetaParameter As String = ""
	Private m_strDirMetaLocation As String = ""
	Private m_strDirMetaSampleDate As String = ""
	Private m_strDirMetaLimits As String = ""
	Private m_strDirUI As String = ""
	Private m_strDirGis As String = ""
	Private m_strDirLog As String = ""
	'Meta data template absolute filenames
	Private m_strMetaDatasetTemplate As String = ""
	''' <summary>
	''' Each template field holds an absolute XML file path inside one of the folders above;
	''' ReadFromEpiFile rewrites them all when the project folder has moved, and
	''' AsSameAsAnotherProject compares them one by one.
	''' </summary>
	Private m_strMetaParameterTemplate As String = ""
	Private m_strMetaLocationTemplate As String = ""
	Private m_strMetaSampleDateTemplate As String = ""
	Private m_strMetaLimitsTemplate As String = ""
	Private m_strMetaUIFieldsSelectorTemplate As String = ""
	Private m_strMetaValidValueListTemplate As String = ""
	Private m_strMetaUIDataTemplate As String = ""
	Private m_strMetaUIQueryTemplate As String = ""
	Private m_strMetaUIChartTemplate As String = ""
	Private m_strMetaUIReportTemplate As String = ""
	Private m_strMetaUIImportTemplate As String = ""
	Private m_strMetaUIExportTemplate As String = ""
	Private m_strMetaUIModuleTemplate As String = ""

	''' <summary>
	''' Both stamps start as the construction time, and ReadFromEpiFile overwrites them from the
	''' file. SaveEpiphinyProjectTemplate writes the current time and the configured user name
	''' instead of the last-opened values held here.
	''' </summary>
	Private m_datProjectCreatedOn As Date
	Private m_strProjectCreatedBy As String = ""
	Private m_datProjectLastTimeOpenedOn As Date
	Private m_strProjectlastTimeOpenedBy As String = ""
#End Region

#Region "Class constructor"
	''' <summary>
	''' With an empty name and root, the initialiser takes its empty branch, so every path is empty
	''' and the type index is 0. This holds until ProjectName and DirectoryOfProjectRoot are set and
	''' the initialiser is called again.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.m_strProjectName = ""
		Me.m_strDirProjectRoot = ""
		InitilizeDefaultDirectoryAndTemplateNames()
		m_datProjectCreatedOn = Now()
		m_datProjectLastTimeOpenedOn = Now()

	End Sub

	''' <summary>
	''' Builds the full default layout at once; root "D:\Epi" and name "Lake" give the project
	''' folder "D:\Epi\Lake" and the template path "D:\Epi\Lake\Lake.epi". Both timestamps are set
	''' after the initialiser, which does not touch them.
	''' </summary>
	Public Sub New( _
						ByVal strGivenPorjectName As String, ByVal strGivenProjectDirectory As String _
					)

		MyBase.New()
		Me.m_strProjectName = strGivenPorjectName
		Me.m_strDirProjectRoot = strGivenProjectDirectory
		InitilizeDefaultDirectoryAndTemplateNames()

		m_datProjectCreatedOn = Now()
		m_datProjectLastTimeOpenedOn = Now()


	End Sub
#End Region

#Region "Project namespace and directory paths"
	''' <summary>
	''' Setting the name only stores the string; derived folders and template paths keep their old
	''' values until InitilizeDefaultDirectoryAndTemplateNames runs again.
	''' </summary>
	Public Property ProjectName() As String
		Get
			Return Me.m_strProjectName
		End Get
		Set(ByVal strGivenProjectName As String)
			Me.m_strProjectName = strGivenProjectName
		End Set

	End Property

	''' <summary>
	''' Root folder that holds the project folder. When a moved project is updated, ReadFromEpiFile
	''' sets it to the parent of the file's folder. Like the name, changing it does not recompute
	''' any derived path.
	''' </summary>
	Public Property DirectoryOfProjectRoot() As String
		Get
			Return Me.m_strDirProjectRoot
		End Get
		Set(ByVal strGivenProjectRoot As String)
			Me.m_strDirProjectRoot = strGivenProjectRoot
		End Set

	End Property

	''' <summary>
	''' Holds whatever was last assigned, either by the initialiser or by ReadFromEpiFile.
	''' SelfDestructure deletes this folder and everything under it.
	''' </summary>
	Public Property DirectoryOfProjectCurrent() As String
		Get
			Return Me.m_strDirProjectCurrent
		End Get
		Set(ByVal strGivenProjectCurrent As String)
			Me.m_strDirProjectCurrent = strGivenProjectCurrent
		End Set

	End Property


	''' <summary>
	''' Both save methods write this value into the .epi row. Both also require the file it names to
	''' exist, because they read its table layout before writing.
	''' </summary>
	Public Property ProjectTemplatePath() As String
		Get
			Return Me.m_strProjectTemplatePath
		End Get
		Set(ByVal strGIvenPath As String)
			Me.m_strProjectTemplatePath = strGIvenPath
		End Set

	End Property

#End Region

#Region "DB path and connection"
	''' <summary>
	''' For the file-based type this is the database file path. For a server type,
	''' ReadSelectedDatabaseType splits it at the first "@" into database and server names.
	''' </summary>
	Public Property ProjectCurrentSelectedDB() As String
		Get
			Return Me.m_strCurrentDB
		End Get
		Set(ByVal strGivenDBPath As String)
			Me.m_strCurrentDB = strGivenDBPath
		End Set

	End Property

	''' <summary>
	''' Indexes 0 to 3 are stored as given; anything else, such as 4 or -2, is stored as -1.
	''' ConnectionType reports -1 as "N/A", and ReadSelectedDatabaseType treats it like 0 because it
	''' is not above 0.
	''' </summary>
	Public Property ProjectCurrentSelectedDBTypeIndex() As Integer
		Get
			Return m_intCurrentDBTypeIndex
		End Get
		Set(ByVal intIndex As Integer)

			If intIndex < 0 OrElse intIndex > 3 Then
				Me.m_intCurrentDBTypeIndex = -1
			Else
				Me.m_intCurrentDBTypeIndex = intIndex
			End If

		End Set

	End Property

	''' <summary>
	''' Maps the index to one of four display names; -1, the only other value the setter can store,
	''' falls through to "N/A".
	''' </summary>
	ReadOnly Property ConnectionType() As String
		Get

			If Me.m_intCurrentDBTypeIndex = 0 Then
				Return "Access"
			ElseIf Me.m_intCurrentDBTypeIndex = 1 Then
				Return "SQL Server"
			ElseIf Me.m_intCurrentDBTypeIndex = 2 Then
				Return "MySQL"
			ElseIf Me.m_intCurrentDBTypeIndex = 3 Then
				Return "Oracle"
			End If

			Return "N/A"

		End Get
	End Property

	''' <summary>
	''' ReadSelectedDatabaseType fills the server, database and connection template through this
	''' property, and AsSameAsAnotherProject compares its ConnectionString.
	''' </summary>
	Public Property ProjectCurrentSelectedSqlDB() As clsConnectionSQL
		Get
			Return Me.m_objSqlConnection
		End Get
		Set(ByVal objGivenSQLDB As clsConnectionSQL)
			Me.m_objSqlConnection = objGivenSQLDB
		End Set

	End Property


#End Region

#Region "Meta data directories path"
	''' <summary>
	''' The directory properties only store strings. CreatDirectoryStructure creates these folders,
	''' and ReadFromEpiFile recreates any that is missing after a move.
	''' </summary>
	Public Property DirectoryOfMetaDataset() As String
		Get
			Return Me.m_strDirMetaDataset
		End Get
		Set(ByVal strGivenMetaDatasetPath As String)
			Me.m_strDirMetaDataset = strGivenMetaDatasetPath
		End Set

	End Property

	Public Property DirectoryOfMetaParameter() As String
		Get
			Return Me.m_strDirMetaParameter
		End Get
		Set(ByVal strGivenMetaParameterPath As String)
			Me.m_strDirMetaParameter = strGivenMetaParameterPath
		End Set

	End Property

	Public Property DirectoryOfMetaLocation() As String
		Get
			Return Me.m_strDirMetaLocation
		End Get
		Set(ByVal strGivenMetaLocationPath As String)
			Me.m_strDirMetaLocation = strGivenMetaLocationPath
		End Set

	End Property

	Public Property DirectoryOfMetaSampleDate() As String
		Get
			Return Me.m_strDirMetaSampleDate
		End Get
		Set(ByVal strGivenMetaSampleDatePath As String)
			Me.m_strDirMetaSampleDate = strGivenMetaSampleDatePath
		End Set

	End Property

	Public Property DirectoryOfMetaLimits() As String
		Get
			Return Me.m_strDirMetaLimits
		End Get
		Set(ByVal strGivenMetaLimitsPath As String)
			Me.m_strDirMetaLimits = strGivenMetaLimitsPath
		End Set

	End Property


	''' <summary>
	''' By default this is the UIPreferences folder, which holds the valid-value list, the fields
	''' selector and the seven MetaUI templates.
	''' </summary>
	Public Property DirectoryOfMetaUI() As String
		Get
			Return Me.m_strDirUI
		End Get
		Set(ByVal strGivenMetaUIPath As String)
			Me.m_strDirUI = strGivenMetaUIPath
		End Set

	End Property

	Public Property DirectoryOfMetaGIS() As String
		Get
			Return Me.m_strDirGis
		End Get
		Set(ByVal strGivenMetaGisPath As String)
			Me.m_strDirGis = strGivenMetaGisPath
		End Set

	End Property

	Public Property DirectoryOfMetaLog() As String
		Get
			Return Me.m_strDirLog
		End Get
		Set(ByVal strGivenMetaLogPath As String)
			Me.m_strDirLog = strGivenMetaLogPath
		End Set

	End Property


#End Region

#Region "Epiphiny Project meta data templat path"
	''' <summary>
	''' Template paths are set by the initialiser, by ReadFromEpiFile and by
	''' CopyEverythingFromProject. Both save methods write them as columns of the same names.
	''' </summary>
	Public Property MetaDatasetTemplate() As String
		Get
			Return Me.m_strMetaDatasetTemplate
		End Get
		Set(ByVal strGivenMetaDatasetTemplatePath As String)
			Me.m_strMetaDatasetTemplate = strGivenMetaDatasetTemplatePath
		End Set

	End Property

	Public Property MetaParameterTemplate() As String
		Get
			Return Me.m_strMetaParameterTemplate
		End Get
		Set(ByVal strGivenMetaParameterTemplatePath As String)
			Me.m_strMetaParameterTemplate = strGivenMetaParameterTemplatePath
		End Set

	End Property

	Public Property MetaLocationTemplate() As String
		Get
			Return Me.m_strMetaLocationTemplate
		End Get
		Set(ByVal strGivenMetaLocationTemplatePath As String)
			Me.m_strMetaLocationTemplate = strGivenMetaLocationTemplatePath
		End Set

	End Property

	Public Property MetaSampleDateTemplate() As String
		Get
			Return Me.m_strMetaSampleDateTemplate
		End Get
		Set(ByVal strGivenMetaSampleDateTemplatePath As String)
			Me.m_strMetaSampleDateTemplate = strGivenMetaSampleDateTemplatePath
		End Set

	End Property

	Public Property MetaLimitsTemplate() As String
		Get
			Return Me.m_strMetaLimitsTemplate
		End Get
		Set(ByVal strGivenMetaLimitsTemplatePath As String)
			Me.m_strMetaLimitsTemplate = strGivenMetaLimitsTemplatePath
		End Set

	End Property

    ''' <summary>
    ''' Unlike the other meta templates, this one lives in the UI folder by default, next to
    ''' FieldsSelector.xml.
    ''' </summary>
    Public Property MetaValidValueListTemplate() As String
        Get
            Return Me.m_strMetaValidValueListTemplate
        End Get
        Set(ByVal strGivenMetaValidValueListTemplatePath As String)
            Me.m_strMetaValidValueListTemplate = strGivenMetaValidValueListTemplatePath
        End Set

    End Property

    Public Property MetaUIFieldsSelectorTemplate() As String
        Get
            Return Me.m_strMetaUIFieldsSelectorTemplate
        End Get
        Set(ByVal strGivenMetaUIFieldsSelectorTemplatePath As String)
            Me.m_strMetaUIFieldsSelectorTemplate = strGivenMetaUIFieldsSelectorTemplatePath
        End Set

    End Property

    Public Property MetaUIDataTemplate() As String
		Get
			Return Me.m_strMetaUIDataTemplate
		End Get
		Set(ByVal strGivenMetaUIDataTemplatePath As String)
			Me.m_strMetaUIDataTemplate = strGivenMetaUIDataTemplatePath
		End Set

	End Property

	Public Property MetaUIQueryTemplate() As String
		Get
			Return Me.m_strMetaUIQueryTemplate
		End Get
		Set(ByVal strGivenMetaUIQueryTemplatePath As String)
			Me.m_strMetaUIQueryTemplate = strGivenMetaUIQueryTemplatePath
		End Set

	End Property

	Public Property MetaUIChartTemplate() As String
		Get
			Return Me.m_strMetaUIChartTemplate
		End Get
		Set(ByVal strGivenMetaUIChartTemplatePath As String)
			Me.m_strMetaUIChartTemplate = strGivenMetaUIChartTemplatePath
		End Set

	End Property

	Public Property MetaUIReportTemplate() As String
		Get
			Return Me.m_strMetaUIReportTemplate
		End Get
		Set(ByVal strGivenMetaUIReportTemplatePath As String)
			Me.m_strMetaUIReportTemplate = strGivenMetaUIReportTemplatePath
		End Set

	End Property

	Public Property MetaUIImportTemplate() As String
		Get
			Return Me.m_strMetaUIImportTemplate
		End Get
		Set(ByVal strGivenMetaUIImportTemplatePath As String)
			Me.m_strMetaUIImportTemplate = strGivenMetaUIImportTemplatePath
		End Set

	End Property

	Public Property MetaUIExportTemplate() As String
		Get
			Return Me.m_strMetaUIExportTemplate
		End Get
		Set(ByVal strGivenMetaUIExportTemplatePath As String)
			Me.m_strMetaUIExportTemplate = strGivenMetaUIExportTemplatePath
		End Set

	End Property

	Public Property MetaUIModuleTemplate() As String
		Get
			Return Me.m_strMetaUIModuleTemplate
		End Get
		Set(ByVal strGivenMetaUIModuleTemplatePath As String)
			Me.m_strMetaUIModuleTemplate = strGivenMetaUIModuleTemplatePath
		End Set

	End Property
#End Region

#Region "Project Creation and modification informaiton"

	''' <summary>
	''' ReadFromEpiFile reads this with CDate and, if that fails, with Date.Parse under
	''' g_myFixedCultureAsENUS. SaveEpiphinyProjectTemplate writes it back in the
	''' gC_GLOBALDATETIMEFORMAT format.
	''' </summary>
	Public Property ProjectCreatedOn() As Date
		Get
			Return Me.m_datProjectCreatedOn
		End Get
		Set(ByVal datGivenProjectCreatedOn As Date)
			Me.m_datProjectCreatedOn = datGivenProjectCreatedOn
		End Set

	End Property

	''' <summary>
	''' Both save methods ignore this value and write the current time, so a value set here is not
	''' what the next save stores.
	''' </summary>
	Public Property ProjectLastTimeOpenedOn() As Date
		Get
			Return Me.m_datProjectLastTimeOpenedOn
		End Get
		Set(ByVal datGivenProjectLastTimeOpenedOn As Date)
			Me.m_datProjectLastTimeOpenedOn = datGivenProjectLastTimeOpenedOn
		End Set

	End Property

	Public Property ProjectCreatedBy() As String
		Get
			Return Me.m_strProjectCreatedBy
		End Get
		Set(ByVal strGivenWhoDunIt As String)
			Me.m_strProjectCreatedBy = strGivenWhoDunIt
		End Set

	End Property


	''' <summary>
	''' Like the time above, the save methods write g_objEpiphinyConfig.DefaultUserName instead of
	''' this value.
	''' </summary>
	Public Property ProjectLastTimeOpenedBy() As String
		Get
			Return Me.m_strProjectlastTimeOpenedBy
		End Get
		Set(ByVal strGivenWhoDunIt As String)
			Me.m_strProjectlastTimeOpenedBy = strGivenWhoDunIt
		End Set

	End Property

#End Region

#Region "Public functions"

	''Security/Admin personnel uses only - To be used when an updated database structure is provided.
	''                With the same project name, but located in a new directory.
	''This function destroys the given project netirely including all the metadata, template, groups, ...
	''Database table(s) is/are not deleted.
	''Use with care and is not reversible
	Public Function SelfDestructure() As Boolean
		Dim objException As Exception

		' Deletes the project folder and everything beneath it. If the folder does not exist, or
		' the path is empty, nothing is deleted and the result is still True. A failure partway
		' through can leave some files already removed; the error is shown and the result is
		' False.
		Try
			'If Existed, then we do remove the project direcotry
			If Directory.Exists(Me.DirectoryOfProjectCurrent) Then
				Directory.Delete(Me.DirectoryOfProjectCurrent, True)
			End If

			Return True

		Catch objException
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False

		End Try


	End Function

	'Initilize everything to default value
	Public Sub InitilizeDefaultDirectoryAndTemplateNames()

		' The database path and the connection are cleared first in both branches, so every call
		' drops any previously selected server connection.
		m_strCurrentDB = ""
		Me.m_objSqlConnection.InitializeAll()

		' If either input is empty, the result is an all-empty layout. Or evaluates both lengths,
		' which does no harm here because Len gives 0 for an empty or Nothing string.
		If Len(Me.m_strProjectName) = 0 Or Len(Me.m_strDirProjectRoot) = 0 Then
			Me.m_strDirProjectCurrent = ""
			Me.m_strProjectTemplatePath = ""
			Me.m_strCurrentDB = ""
			Me.m_intCurrentDBTypeIndex = 0
			Me.m_strDirMetaDataset = ""
			Me.m_strDirMetaParameter = ""
			Me.m_strDirMetaSampleDate = ""
			Me.m_strDirMetaLocation = ""
			Me.m_strDirUI = ""
			Me.m_strDirGis = ""
			Me.m_strDirMetaLimits = ""
			Me.m_strDirLog = ""
			Me.m_strMetaDatasetTemplate = ""
			Me.m_strMetaParameterTemplate = ""
			Me.m_strMetaLocationTemplate = ""
			Me.m_strMetaSampleDateTemplate = ""
			Me.m_strMetaLimitsTemplate = ""
			Me.m_strMetaValidValueListTemplate = ""
			Me.m_strMetaUIFieldsSelectorTemplate = ""
			Me.m_strMetaUIDataTemplate = ""
			Me.m_strMetaUIQueryTemplate = ""
			Me.m_strMetaUIChartTemplate = ""
			Me.m_strMetaUIReportTemplate = ""
			Me.m_strMetaUIImportTemplate = ""
			Me.m_strMetaUIExportTemplate = ""
			Me.m_strMetaUIModuleTemplate = ""

		Else
			' Every path is built from the project folder. With root "D:\Epi" and name "Lake", the
			' database folder is "D:\Epi\Lake\Database", the database file is
			' "D:\Epi\Lake\Database\Lake.mdb", and the parameter template is
			' "D:\Epi\Lake\Parameters\MetaParameter.xml".
			Me.m_strDirProjectCurrent = Me.m_strDirProjectRoot & "\" & Me.m_strProjectName
			Me.m_strProjectTemplatePath = Me.m_strDirProjectCurrent & "\" & Me.m_strProjectName & ".epi"
			Me.m_strDirMetaDataset = Me.m_strDirProjectCurrent & "\Database"
			Me.m_strCurrentDB = Me.m_strDirMetaDataset & "\" & Me.m_strProjectName & ".mdb"
			' A fresh layout always starts file-based at index 0, set on the field directly rather
			' than through the range-checking property.
			Me.m_intCurrentDBTypeIndex = 0
			Me.m_strDirMetaParameter = Me.m_strDirProjectCurrent & "\Parameters"
			Me.m_strDirMetaLocation = Me.m_strDirProjectCurrent & "\Locations"
			Me.m_strDirMetaSampleDate = Me.m_strDirProjectCurrent & "\SampleDates"
			Me.m_strDirMetaLimits = Me.m_strDirProjectCurrent & "\Standards"
			Me.m_strDirUI = Me.m_strDirProjectCurrent & "\UIPreferences"
			Me.m_strDirGis = Me.m_strDirProjectCurrent & "\GIS"
			Me.m_strDirLog = Me.m_strDirProjectCurrent & "\WorkLog"
			Me.m_strMetaDatasetTemplate = Me.m_strDirMetaDataset & "\MetaDataset.xml"
			Me.m_strMetaParameterTemplate = Me.m_strDirMetaParameter & "\MetaParameter.xml"
			Me.m_strMetaLocationTemplate = Me.m_strDirMetaLocation & "\MetaLocation.xml"
			Me.m_strMetaSampleDateTemplate = Me.m_strDirMetaSampleDate & "\MetaSampleDate.xml"
			Me.m_strMetaLimitsTemplate = Me.m_strDirMetaLimits & "\MetaLimits.xml"
			Me.m_strMetaValidValueListTemplate = Me.m_strDirUI & "\ValidValueListTemplate.xml"

			Me.m_strMetaUIFieldsSelectorTemplate = Me.m_strDirUI & "\FieldsSelector.xml"
			Me.m_strMetaUIDataTemplate = Me.m_strDirUI & "\MetaUIData.xml"
			Me.m_strMetaUIQueryTemplate = Me.m_strDirUI & "\MetaUIQuery.xml"
			Me.m_strMetaUIChartTemplate = Me.m_strDirUI & "\MetaUIChart.xml"
			Me.m_strMetaUIReportTemplate = Me.m_strDirUI & "\MetaUIReport.xml"
			Me.m_strMetaUIImportTemplate = Me.m_strDirUI & "\MetaUIImport.xml"
			Me.m_strMetaUIExportTemplate = Me.m_strDirUI & "\MetaUIExport.xml"
			Me.m_strMetaUIModuleTemplate = Me.m_strDirUI & "\MetaUIModule.xml"

		End If

	End Sub

	''' <summary>
	''' Returns False without touching anything if the project folder already exists. Otherwise it
	''' creates the project folder and the eight subfolders derived by the initialiser; no template
	''' files are created. With empty paths, as after the default constructor, CreateDirectory
	''' throws and the result is False. If a later call fails, folders made before it stay in place.
	''' </summary>
	Public Function CreatDirectoryStructure() As Boolean

		If Directory.Exists(m_strDirProjectCurrent) = True Then
			Return False
		End If

		Try
			Directory.CreateDirectory(m_strDirProjectCurrent)

			Directory.CreateDirectory(m_strDirMetaDataset)
			Directory.CreateDirectory(m_strDirMetaParameter)
			Directory.CreateDirectory(m_strDirMetaLocation)
			Directory.CreateDirectory(m_strDirMetaSampleDate)
			Directory.CreateDirectory(m_strDirMetaLimits)
			Directory.CreateDirectory(m_strDirUI)
			Directory.CreateDirectory(m_strDirGis)
			Directory.CreateDirectory(m_strDirLog)
			Return True

		Catch objException As Exception
			Return False

		End Try

	End Function

	''' <summary>
	''' Compares the database string, type index, connection string and all fourteen template paths,
	''' returning False at the first difference. Project name, folders and dates are not compared.
	''' </summary>
	Public Function AsSameAsAnotherProject(ByVal objGivenEpiProject As clsEpiphinyProject) As Boolean

		'1. Basic project information
		If Me.ProjectCurrentSelectedDB <> objGivenEpiProject.ProjectCurrentSelectedDB Then
			Return False
		End If

		If ProjectCurrentSelectedDBTypeIndex <> objGivenEpiProject.ProjectCurrentSelectedDBTypeIndex Then
			Return False
		End If

		If ProjectCurrentSelectedSqlDB.ConnectionString <> objGivenEpiProject.ProjectCurrentSelectedSqlDB.ConnectionString Then
			Return False
		End If

		'2. Meta data templates path
		If Me.MetaDatasetTemplate <> objGivenEpiProject.MetaDatasetTemplate Then
			Return False
		End If

		If Me.MetaLocationTemplate <> objGivenEpiProject.MetaLocationTemplate Then
			Return False
		End If

		If Me.MetaParameterTemplate <> objGivenEpiProject.MetaParameterTemplate Then
			Return False
		End If

		If Me.MetaSampleDateTemplate <> objGivenEpiProject.MetaSampleDateTemplate Then
			Return False
		End If

		If Me.MetaLimitsTemplate <> objGivenEpiProject.MetaLimitsTemplate Then
			Return False
		End If

		If Me.MetaValidValueListTemplate <> objGivenEpiProject.MetaValidValueListTemplate Then
			Return False
		End If

		If Me.MetaUIFieldsSelectorTemplate <> objGivenEpiProject.MetaUIFieldsSelectorTemplate Then
			Return False
		End If

		If Me.MetaUIDataTemplate <> objGivenEpiProject.MetaUIDataTemplate Then
			Return False
		End If

		If Me.MetaUIQueryTemplate <> objGivenEpiProject.MetaUIQueryTemplate Then
			Return False
		End If

		If Me.MetaUIChartTemplate <> objGivenEpiProject.MetaUIChartTemplate Then
			Return False
		End If

		If Me.MetaUIModuleTemplate <> objGivenEpiProject.MetaUIModuleTemplate Then
			Return False
		End If

		If Me.MetaUIReportTemplate <> objGivenEpiProject.MetaUIReportTemplate Then
			Return False
		End If

		If Me.MetaUIExportTemplate <> objGivenEpiProject.MetaUIExportTemplate Then
			Return False
		End If

		If Me.MetaUIImportTemplate <> objGivenEpiProject.MetaUIImportTemplate Then
			Return False
		End If

		Return True

	End Function

	''' <summary>
	''' Copies every field from the other project, including the type index and timestamps, without
	''' calling the initialiser. Paths stay exactly as the source holds them, even if they no longer
	''' match its name and root. The connection field takes whatever object the source's property
	''' returns.
	''' </summary>
	Public Sub CopyEverythingFromProject(ByVal objAnotherProject As clsEpiphinyProject)

		'1. Basic project information
		m_strProjectName = objAnotherProject.ProjectName
		m_strDirProjectRoot = objAnotherProject.DirectoryOfProjectRoot
		m_strDirProjectCurrent = objAnotherProject.DirectoryOfProjectCurrent
		m_strProjectTemplatePath = objAnotherProject.ProjectTemplatePath
		m_strCurrentDB = objAnotherProject.ProjectCurrentSelectedDB
		m_intCurrentDBTypeIndex = objAnotherProject.ProjectCurrentSelectedDBTypeIndex
		m_objSqlConnection = objAnotherProject.ProjectCurrentSelectedSqlDB

		'2. Meta data directories
		m_strDirMetaDataset = objAnotherProject.DirectoryOfMetaDataset
		m_strDirMetaParameter = objAnotherProject.DirectoryOfMetaParameter
		m_strDirMetaLocation = objAnotherProject.DirectoryOfMetaLocation
		m_strDirMetaSampleDate = objAnotherProject.DirectoryOfMetaSampleDate
		m_strDirUI = objAnotherProject.DirectoryOfMetaUI
		m_strDirGis = objAnotherProject.DirectoryOfMetaGIS
		m_strDirMetaLimits = objAnotherProject.DirectoryOfMetaLimits
		m_strDirLog = objAnotherProject.DirectoryOfMetaLog

		'3. Meta templates path
		m_strMetaDatasetTemplate = objAnotherProject.MetaDatasetTemplate
		m_strMetaParameterTemplate = objAnotherProject.MetaParameterTemplate
		m_strMetaLocationTemplate = objAnotherProject.MetaLocationTemplate
		m_strMetaSampleDateTemplate = objAnotherProject.MetaSampleDateTemplate
		m_strMetaLimitsTemplate = objAnotherProject.MetaLimitsTemplate
		m_strMetaValidValueListTemplate = objAnotherProject.MetaValidValueListTemplate

		m_strMetaUIFieldsSelectorTemplate = objAnotherProject.MetaUIFieldsSelectorTemplate
		m_strMetaUIDataTemplate = objAnotherProject.MetaUIDataTemplate
		m_strMetaUIQueryTemplate = objAnotherProject.MetaUIQueryTemplate
		m_strMetaUIChartTemplate = objAnotherProject.MetaUIChartTemplate
		m_strMetaUIReportTemplate = objAnotherProject.MetaUIReportTemplate
		m_strMetaUIImportTemplate = objAnotherProject.MetaUIImportTemplate
		m_strMetaUIExportTemplate = objAnotherProject.MetaUIExportTemplate
		m_strMetaUIModuleTemplate = objAnotherProject.MetaUIModuleTemplate

		'4. ProjectInfo
		m_datProjectCreatedOn = objAnotherProject.ProjectCreatedOn
		m_strProjectCreatedBy = objAnotherProject.ProjectCreatedBy
		m_datProjectLastTimeOpenedOn = objAnotherProject.ProjectLastTimeOpenedOn
		m_strProjectlastTimeOpenedBy = objAnotherProject.ProjectLastTimeOpenedBy

	End Sub

	''' <summary>
	''' Reads the selected database's type from the project row, and for a server type its
	''' database, server and connection template; used when a project is opened and when it has moved.
	''' </summary>
	Private Sub ReadSelectedDatabaseType(ByVal objGivenTable As DataTable, ByVal objGivenRow As DataRow)
		' InitializeAll runs before anything is read, so it also applies to file-based projects,
		' which get no further connection settings here.
		Me.ProjectCurrentSelectedSqlDB.InitializeAll()
		' Files without the type column are read as index 0, and the connection's own type index
		' is then left unset. The value goes through the range-checking property, so an
		' out-of-range number in the file becomes -1. A non-numeric value makes CInt throw into
		' the caller's Catch.
		If objGivenTable.Columns.Contains("ProjectCurrentSelectedDBTypeIndex") = True Then
			Me.ProjectCurrentSelectedDBTypeIndex = CInt(objGivenRow("ProjectCurrentSelectedDBTypeIndex").ToString)
			Me.ProjectCurrentSelectedSqlDB.ConnectionTypeIndex = Me.ProjectCurrentSelectedDBTypeIndex
		Else
			Me.ProjectCurrentSelectedDBTypeIndex = 0
		End If

		If Me.ProjectCurrentSelectedDBTypeIndex > 0 Then
			' For server types the stored DB value is read as "database@server" and split
			' at the first "@". "Samples@HOST1" gives DatabaseName "Samples" and
			' ServerName "HOST1". A value with no "@" gives Mid a length of -1, which
			' throws and ends in the caller's Catch with error level 3.
			Me.ProjectCurrentSelectedSqlDB.DatabaseName = Mid(Me.ProjectCurrentSelectedDB, 1, InStr(Me.ProjectCurrentSelectedDB, "@") - 1)
			Me.ProjectCurrentSelectedSqlDB.ServerName = Mid(Me.ProjectCurrentSelectedDB, InStr(Me.ProjectCurrentSelectedDB, "@") + 1)

			' The connection template is read from DirectoryOfMetaDataset, so that folder must be
			' set before this method runs; ReadFromEpiFile sets it first in both branches.
			Dim objTemplateAction As New EltaTix.clsTemplateActions
			objTemplateAction.PopulateConnectionByReadTemplate(Me.DirectoryOfMetaDataset, Me.ProjectCurrentSelectedSqlDB)
		End If
	End Sub

	''' <summary>
	''' Loads the project from an .epi file and reports the outcome through intReturnErrorLevel: 0
	''' means the file is missing, 1 means there is not exactly one EpiphinyProject row, 2 means the
	''' user declined to update a moved project, 3 means an exception occurred, and 99 means
	''' success. The method returns True only with 99.
	''' </summary>
	Public Function ReadFromEpiFile(ByVal strGivenEpiPath As String, ByRef intReturnErrorLevel As Integer) As Boolean

		If Not File.Exists(strGivenEpiPath) Then
			intReturnErrorLevel = 0
			MessageBox.Show("Project template file does not exist.", "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return False
		End If

		' The lock check adds this file to the lock list before any XML is read. If another
		' running copy already has it open, the check returns False, and End then stops this whole
		' application at once. No error level is set in that case.
		If Not CheckIfProjectIsOpenedAlready(strGivenEpiPath) = True Then
			End
		End If

		Dim objXMLSet As New DataSet
		Dim objXMLRow As DataRow

		Dim objEpiphinyProjectTable As New DataTable
		Dim myXmlReader As XmlTextReader = Nothing

		Try
			Dim strCurrentPath, strNewPath As String

			' Clearing the reader's XmlResolver stops it from fetching external resources
			' referenced by the file. ReadXml infers tables from the element names, and the
			' project row is expected in a table named EpiphinyProject.
			myXmlReader = New XmlTextReader(strGivenEpiPath)
			myXmlReader.XmlResolver = Nothing
			objXMLSet.Clear()
			objXMLSet.ReadXml(myXmlReader)
			objEpiphinyProjectTable = objXMLSet.Tables("EpiphinyProject")

			' Closed as soon as the data is loaded; the Finally block closes it again on paths
			' that throw before this line.
			myXmlReader.Close()

			If objEpiphinyProjectTable Is Nothing Then
				MessageBox.Show("Project template file XML format is invalid.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				intReturnErrorLevel = 1
				Return False
			End If

			' Exactly one project row is required; zero rows or several rows are both treated as a
			' malformed file.
			If objEpiphinyProjectTable.Rows.Count <> 1 Then
				intReturnErrorLevel = 1
				MessageBox.Show("Project template file XML format is invalid.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Return False
			End If

			objXMLRow = objEpiphinyProjectTable.Rows(0)

			Me.ProjectName = objXMLRow("ProjectName").ToString
			Me.DirectoryOfProjectRoot = objXMLRow("DirectoryOfProjectRoot").ToString
			Me.DirectoryOfProjectCurrent = objXMLRow("DirectoryOfProjectCurrent").ToString

			' strCurrentPath is the folder stored in the file, and strNewPath is the folder the
			' file was opened from; comparing the two decides between plain loading and
			' relocation.
			strCurrentPath = Me.DirectoryOfProjectCurrent
			strNewPath = Path.GetDirectoryName(strGivenEpiPath)
			'Check if this project/project file was simply copied into another direcotry. (Simple transfer of project between machines).
			'If it's the case, we need to let the user know so he can choose the update for this change.
			' "/" and "\" count as the same separator: under Mono GetDirectoryName gives "/" where the saved path has "\".
			If strCurrentPath.Replace("/", "\").ToUpper = strNewPath.Replace("/", "\").ToUpper Then
				'Same project, no change on project location.
				Me.DirectoryOfMetaDataset = objXMLRow("DirectoryOfMetaDataset").ToString
				Me.DirectoryOfMetaParameter = objXMLRow("DirectoryOfMetaParameter").ToString
				Me.DirectoryOfMetaLocation = objXMLRow("DirectoryOfMetaLocation").ToString
				Me.DirectoryOfMetaSampleDate = objXMLRow("DirectoryOfMetaSampleDate").ToString
				Me.DirectoryOfMetaUI = objXMLRow("DirectoryOfMetaUI").ToString
				Me.DirectoryOfMetaGIS = objXMLRow("DirectoryOfMetaGIS").ToString
				Me.DirectoryOfMetaLimits = objXMLRow("DirectoryOfMetaLimits").ToString
				Me.DirectoryOfMetaLog = objXMLRow("DirectoryOfMetaLog").ToString

				Me.ProjectTemplatePath = objXMLRow("ProjectTemplatePath").ToString

				' The database string is set before ReadSelectedDatabaseType, which splits it for
				' server types. DirectoryOfMetaDataset was set above because that method reads the
				' connection template from it.
				Me.ProjectCurrentSelectedDB = objXMLRow("ProjectCurrentSelectedDB").ToString
				ReadSelectedDatabaseType(objEpiphinyProjectTable, objXMLRow)

				Me.MetaDatasetTemplate = objXMLRow("MetaDatasetTemplate").ToString
				Me.MetaParameterTemplate = objXMLRow("MetaParameterTemplate").ToString
				Me.MetaLocationTemplate = objXMLRow("MetaLocationTemplate").ToString
				Me.MetaSampleDateTemplate = objXMLRow("MetaSampleDateTemplate").ToString
				Me.MetaLimitsTemplate = objXMLRow("MetaLimitsTemplate").ToString
				Me.MetaValidValueListTemplate = objXMLRow("MetaValidValueListTemplate").ToString

				Me.MetaUIFieldsSelectorTemplate = objXMLRow("MetaUIFieldsSelectorTemplate").ToString
				Me.MetaUIDataTemplate = objXMLRow("MetaUIDataTemplate").ToString
				Me.MetaUIQueryTemplate = objXMLRow("MetaUIQueryTemplate").ToString
				Me.MetaUIChartTemplate = objXMLRow("MetaUIChartTemplate").ToString
				Me.MetaUIReportTemplate = objXMLRow("MetaUIReportTemplate").ToString
				Me.MetaUIImportTemplate = objXMLRow("MetaUIImportTemplate").ToString
				Me.MetaUIExportTemplate = objXMLRow("MetaUIExportTemplate").ToString
				Me.MetaUIModuleTemplate = objXMLRow("MetaUIModuleTemplate").ToString

                ' CDate is tried first on the stored value; if it cannot convert it, the text is
                ' parsed under the fixed culture. If that also fails, the exception reaches the
                ' outer Catch and the method returns level 3.
                Try
                    Me.ProjectCreatedOn = CDate(objXMLRow("ProjectCreatedOn"))
                Catch objException As Exception
                    Me.ProjectCreatedOn = Date.Parse(objXMLRow("ProjectCreatedOn").ToString, g_myFixedCultureAsENUS)
                End Try
                Me.ProjectCreatedBy = objXMLRow("ProjectCreatedBy").ToString

				Try
					Me.ProjectLastTimeOpenedOn = CDate(objXMLRow("ProjectLastTimeOpenedOn"))
				Catch objException As Exception
                    Me.ProjectLastTimeOpenedOn = Date.Parse(objXMLRow("ProjectLastTimeOpenedOn").ToString, g_myFixedCultureAsENUS)
				End Try

				Me.ProjectLastTimeOpenedBy = objXMLRow("ProjectLastTimeOpenedBy").ToString

			Else
				' Moved project: the user chooses whether to rewrite the stored paths. Yes
				' rewrites them in both this object and the loaded row, then saves the row to the
				' new .epi file. No returns level 2, with only the name and the two folders read
				' from the file.
				Dim responseUser As DialogResult
				responseUser = MessageBox.Show("The project directory of [" & Me.ProjectName & "] appears to have changed by either copying, moving, or renaming. " + vbNewLine + _
								"Do you wish to attempt to update the project information to reflect the new file location(s)? " + vbNewLine + _
								"Note that only file locations in or below the project root directory will be updated.", "Project Check", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

				If responseUser = Windows.Forms.DialogResult.Yes Then
					' The new project name is the last folder name of the file's location, found
					' by skipping the parent's path and its separator. For a file folder
					' "E:\Copy\Lake" with parent "E:\Copy" (7 characters), Mid starts at position
					' 9, giving "Lake".
					Me.ProjectName = Mid(Path.GetDirectoryName(strGivenEpiPath), Len(System.IO.Directory.GetParent(Path.GetDirectoryName(strGivenEpiPath)).FullName) + 2)
					objXMLRow.Item("ProjectName") = Me.ProjectName

					' The root and project folder follow the file's actual location, and the
					' template path becomes the path that was opened, so a later save writes to
					' the moved file.
					Me.DirectoryOfProjectRoot = Directory.GetParent(strNewPath).FullName
					objXMLRow.Item("DirectoryOfProjectRoot") = Me.DirectoryOfProjectRoot

					Me.DirectoryOfProjectCurrent = strNewPath
					objXMLRow.Item("DirectoryOfProjectCurrent") = Me.DirectoryOfProjectCurrent

					Me.ProjectTemplatePath = strGivenEpiPath
					objXMLRow.Item("ProjectTemplatePath") = Me.ProjectTemplatePath

					' Each stored path is rewritten by replacing the exact old folder text with
					' the new one. With old "C:\Epi\Lake" and new "E:\Copy\Lake",
					' "C:\Epi\Lake\GIS" becomes "E:\Copy\Lake\GIS". A value that does not contain
					' the old text, such as a database stored elsewhere or a "database@server"
					' string, stays as it is.
					Me.ProjectCurrentSelectedDB = objXMLRow("ProjectCurrentSelectedDB").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("ProjectCurrentSelectedDB") = Me.ProjectCurrentSelectedDB

					Me.DirectoryOfMetaDataset = objXMLRow("DirectoryOfMetaDataset").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaDataset") = Me.DirectoryOfMetaDataset
					' Each rewritten folder is created if it is missing, so a copy that lost an
					' empty folder has it again before anything is read from it.
					If Directory.Exists(Me.DirectoryOfMetaDataset) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaDataset)
					End If

					' Called only after the dataset folder has its new value, because the server
					' connection template is read from that folder.
					ReadSelectedDatabaseType(objEpiphinyProjectTable, objXMLRow)

					Me.DirectoryOfMetaParameter = objXMLRow("DirectoryOfMetaParameter").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaParameter") = Me.DirectoryOfMetaParameter
					If Directory.Exists(Me.DirectoryOfMetaParameter) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaParameter)
					End If


					Me.DirectoryOfMetaLocation = objXMLRow("DirectoryOfMetaLocation").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaLocation") = Me.DirectoryOfMetaLocation
					If Directory.Exists(Me.DirectoryOfMetaLocation) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaLocation)
					End If


					Me.DirectoryOfMetaSampleDate = objXMLRow("DirectoryOfMetaSampleDate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaSampleDate") = Me.DirectoryOfMetaSampleDate
					If Directory.Exists(Me.DirectoryOfMetaSampleDate) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaSampleDate)
					End If

					Me.DirectoryOfMetaUI = objXMLRow("DirectoryOfMetaUI").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaUI") = Me.DirectoryOfMetaUI
					If Directory.Exists(Me.DirectoryOfMetaUI) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaUI)
					End If

					Me.DirectoryOfMetaGIS = objXMLRow("DirectoryOfMetaGIS").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaGIS") = Me.DirectoryOfMetaGIS
					If Directory.Exists(Me.DirectoryOfMetaGIS) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaGIS)
					End If

					Me.DirectoryOfMetaLimits = objXMLRow("DirectoryOfMetaLimits").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaLimits") = Me.DirectoryOfMetaLimits
					If Directory.Exists(Me.DirectoryOfMetaLimits) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaLimits)
					End If

					Me.DirectoryOfMetaLog = objXMLRow("DirectoryOfMetaLog").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("DirectoryOfMetaLog") = Me.DirectoryOfMetaLog
					If Directory.Exists(Me.DirectoryOfMetaLog) = False Then
						Directory.CreateDirectory(Me.DirectoryOfMetaLog)
					End If

					Me.MetaDatasetTemplate = objXMLRow("MetaDatasetTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaDatasetTemplate") = Me.MetaDatasetTemplate
					' The dataset, parameter, location and limits templates are also passed to a
					' check method together with the old and new folder. The other templates only
					' have their paths rewritten.
					MetaDatasetTemplateDirectoryChangeCheck(Me.MetaDatasetTemplate, strCurrentPath, strNewPath)

					Me.MetaParameterTemplate = objXMLRow("MetaParameterTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaParameterTemplate") = Me.MetaParameterTemplate
					MetaGeneralGroupTemplateDirectoryChangeCheck("ParameterListMeta", Me.MetaParameterTemplate, strCurrentPath, strNewPath)

					Me.MetaLocationTemplate = objXMLRow("MetaLocationTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaLocationTemplate") = Me.MetaLocationTemplate
					MetaGeneralGroupTemplateDirectoryChangeCheck("LocationListMeta", Me.MetaLocationTemplate, strCurrentPath, strNewPath)

					Me.MetaSampleDateTemplate = objXMLRow("MetaSampleDateTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaSampleDateTemplate") = Me.MetaSampleDateTemplate

					Me.MetaLimitsTemplate = objXMLRow("MetaLimitsTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaLimitsTemplate") = Me.MetaLimitsTemplate
					MetaLimitsTemplateDirectoryChangeCheck(Me.MetaLimitsTemplate, strCurrentPath, strNewPath)

					Me.MetaValidValueListTemplate = objXMLRow("MetaValidValueListTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaValidValueListTemplate") = Me.MetaValidValueListTemplate

					Me.MetaUIFieldsSelectorTemplate = objXMLRow("MetaUIFieldsSelectorTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIFieldsSelectorTemplate") = Me.MetaUIFieldsSelectorTemplate

					Me.MetaUIDataTemplate = objXMLRow("MetaUIDataTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIDataTemplate") = Me.MetaUIDataTemplate

					Me.MetaUIQueryTemplate = objXMLRow("MetaUIQueryTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIQueryTemplate") = Me.MetaUIQueryTemplate

					Me.MetaUIChartTemplate = objXMLRow("MetaUIChartTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIChartTemplate") = Me.MetaUIChartTemplate

					Me.MetaUIReportTemplate = objXMLRow("MetaUIReportTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIReportTemplate") = Me.MetaUIReportTemplate

					Me.MetaUIImportTemplate = objXMLRow("MetaUIImportTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIImportTemplate") = Me.MetaUIImportTemplate

					Me.MetaUIExportTemplate = objXMLRow("MetaUIExportTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIExportTemplate") = Me.MetaUIExportTemplate

					Me.MetaUIModuleTemplate = objXMLRow("MetaUIModuleTemplate").ToString.Replace(strCurrentPath, strNewPath)
					objXMLRow.Item("MetaUIModuleTemplate") = Me.MetaUIModuleTemplate

                    ' The dates do not depend on the folder, so they are read exactly as in the
                    ' unmoved branch.
                    Try
                        Me.ProjectCreatedOn = CDate(objXMLRow("ProjectCreatedOn"))
                    Catch objException As Exception
                        Me.ProjectCreatedOn = Date.Parse(objXMLRow("ProjectCreatedOn").ToString, g_myFixedCultureAsENUS)
                    End Try

					Me.ProjectCreatedBy = objXMLRow("ProjectCreatedBy").ToString

					Try
						Me.ProjectLastTimeOpenedOn = CDate(objXMLRow("ProjectLastTimeOpenedOn"))
					Catch objException As Exception
                        Me.ProjectLastTimeOpenedOn = Date.Parse(objXMLRow("ProjectLastTimeOpenedOn").ToString, g_myFixedCultureAsENUS)
					End Try

					Me.ProjectLastTimeOpenedBy = objXMLRow("ProjectLastTimeOpenedBy").ToString

					' Writes the whole set, including the rewritten row, to the new .epi path. The
					' next open then finds matching folders and takes the plain loading branch
					' instead of asking again.
					objXMLSet.WriteXml(Me.ProjectTemplatePath)

				Else
					intReturnErrorLevel = 2
					Return False

				End If

			End If
			' Both the unmoved branch and an accepted relocation end here with level 99.
			intReturnErrorLevel = 99
			Return True

        Catch objException As Exception
            ' Any exception while reading, splitting the database string, creating folders,
            ' running the check methods or writing ends here. Properties and folders changed
            ' before the failure keep their new values.
            intReturnErrorLevel = 3
            MessageBox.Show("Project template file XML-handler failed.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        Finally
            ' Runs on every exit, including the early returns of False and the successful return,
            ' and releases the reader, the table and the set.
            If myXmlReader IsNot Nothing Then
                myXmlReader.Close()
            End If
            If objEpiphinyProjectTable IsNot Nothing Then
                objEpiphinyProjectTable.Dispose()
            End If
            objXMLSet.Dispose()

        End Try
	End Function

	''' <summary>
	''' Rewrites the existing .epi file with the current properties. The file is read first so the
	''' set carries its table and columns; all rows are then cleared, one new row is built, and the
	''' set is written back. Every column assigned below must already exist in that table, or the
	''' assignment throws and the method returns False.
	''' </summary>
	Public Function SaveEpiphinyProjectTemplate() As Boolean

		If Not File.Exists(Me.ProjectTemplatePath) Then
			MessageBox.Show("Project template file does not exist.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return False
		End If

		Dim objXMLSet As New DataSet
		Dim objXMLRow As DataRow

		Dim objEpiphinyProjectTable As New DataTable
        Dim myXmlReader As XmlTextReader = Nothing

        ' Reading has its own Try, so a parse failure closes the reader and returns before any row
        ' is touched.
        Try

            myXmlReader = New XmlTextReader(Me.ProjectTemplatePath)
            myXmlReader.XmlResolver = Nothing
            objXMLSet.Clear()
            objXMLSet.ReadXml(myXmlReader)
            ' Tables returns Nothing when no EpiphinyProject table was inferred; the next Try
            ' checks for that.
            objEpiphinyProjectTable = objXMLSet.Tables("EpiphinyProject")
            myXmlReader.Close()

        Catch objException As Exception
            If myXmlReader IsNot Nothing Then
                myXmlReader.Close()
            End If
            MessageBox.Show("Project template file XML-handler failed.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        End Try


		Try
			If objEpiphinyProjectTable Is Nothing Then
				MessageBox.Show("Project template file XML format is invalid.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Return False
			End If

			' Clearing first keeps the file at exactly one row, which ReadFromEpiFile requires.
			objEpiphinyProjectTable.Rows.Clear()
			objXMLRow = objEpiphinyProjectTable.NewRow

			objXMLRow("ProjectName") = Me.ProjectName

			objXMLRow("DirectoryOfProjectRoot") = Me.DirectoryOfProjectRoot
			objXMLRow("DirectoryOfProjectCurrent") = Me.DirectoryOfProjectCurrent
			objXMLRow("ProjectTemplatePath") = Me.ProjectTemplatePath

			objXMLRow("ProjectCurrentSelectedDB") = Me.ProjectCurrentSelectedDB
			' The type index is stored as a number; ReadSelectedDatabaseType reads it back with
			' CInt of its text.
			objXMLRow("ProjectCurrentSelectedDBTypeIndex") = Me.ProjectCurrentSelectedDBTypeIndex

			objXMLRow("DirectoryOfMetaDataset") = Me.DirectoryOfMetaDataset
			objXMLRow("DirectoryOfMetaParameter") = Me.DirectoryOfMetaParameter
			objXMLRow("DirectoryOfMetaLocation") = Me.DirectoryOfMetaLocation
			objXMLRow("DirectoryOfMetaSampleDate") = Me.DirectoryOfMetaSampleDate
			objXMLRow("DirectoryOfMetaUI") = Me.DirectoryOfMetaUI
			objXMLRow("DirectoryOfMetaGIS") = Me.DirectoryOfMetaGIS
			objXMLRow("DirectoryOfMetaLimits") = Me.DirectoryOfMetaLimits
			objXMLRow("DirectoryOfMetaLog") = Me.DirectoryOfMetaLog

			objXMLRow("MetaDatasetTemplate") = Me.MetaDatasetTemplate
			objXMLRow("MetaParameterTemplate") = Me.MetaParameterTemplate
			objXMLRow("MetaLocationTemplate") = Me.MetaLocationTemplate
			objXMLRow("MetaSampleDateTemplate") = Me.MetaSampleDateTemplate
			objXMLRow("MetaLimitsTemplate") = Me.MetaLimitsTemplate
			objXMLRow("MetaValidValueListTemplate") = Me.MetaValidValueListTemplate

			objXMLRow("MetaUIFieldsSelectorTemplate") = Me.MetaUIFieldsSelectorTemplate
			objXMLRow("MetaUIDataTemplate") = Me.MetaUIDataTemplate
			objXMLRow("MetaUIQueryTemplate") = Me.MetaUIQueryTemplate
			objXMLRow("MetaUIChartTemplate") = Me.MetaUIChartTemplate
			objXMLRow("MetaUIReportTemplate") = Me.MetaUIReportTemplate
			objXMLRow("MetaUIImportTemplate") = Me.MetaUIImportTemplate
			objXMLRow("MetaUIExportTemplate") = Me.MetaUIExportTemplate
			objXMLRow("MetaUIModuleTemplate") = Me.MetaUIModuleTemplate

			' The creation time is written in the gC_GLOBALDATETIMEFORMAT format, which
			' ReadFromEpiFile reads with CDate, or with the fixed culture as a fallback.
			objXMLRow("ProjectCreatedOn") = Format(Me.ProjectCreatedOn, gC_GLOBALDATETIMEFORMAT)
			objXMLRow("ProjectCreatedBy") = Me.ProjectCreatedBy

			' The last-opened time and user are the moment of saving and the configured default
			' user, not the ProjectLastTimeOpenedOn and ProjectLastTimeOpenedBy properties.
			objXMLRow("ProjectLastTimeOpenedOn") = Format(Now(), gC_GLOBALDATETIMEFORMAT)

			objXMLRow("ProjectLastTimeOpenedBy") = g_objEpiphinyConfig.DefaultUserName

			objEpiphinyProjectTable.Rows.Add(objXMLRow)

			' WriteXml replaces the file's contents with the single-row set.
			objXMLSet.WriteXml(Me.ProjectTemplatePath)

			objEpiphinyProjectTable.Dispose()
			objXMLSet.Dispose()

			Return True

		Catch objException As Exception
			MessageBox.Show("Project template file XML-handler failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return False

		End Try

	End Function

	''' <summary>
	''' Reads the current .epi file for its table layout, fills one row from the properties, and
	''' writes it to strGivenPath, leaving the current file unchanged. The row keeps the current
	''' ProjectTemplatePath and folders. If the new file sits in another folder, ReadFromEpiFile
	''' will therefore see it as a moved project.
	''' </summary>
	Public Function SaveAsEpiphinyProjectTemplate(ByVal strGivenPath As String) As Boolean

		Dim objXMLSet As New DataSet
		Dim objXMLRow As DataRow

		Dim objEpiphinyProjectTable As New DataTable

		' The current template file must exist even though the output goes elsewhere, because its
		' columns are reused.
		If Not File.Exists(Me.ProjectTemplatePath) Then
			MessageBox.Show("Project template file does not exist.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return False
		End If

        Dim myXmlReader As XmlTextReader = Nothing
        Try

            myXmlReader = New XmlTextReader(Me.ProjectTemplatePath)
            myXmlReader.XmlResolver = Nothing
            objXMLSet.Clear()
            objXMLSet.ReadXml(myXmlReader)
            objEpiphinyProjectTable = objXMLSet.Tables("EpiphinyProject")
            myXmlReader.Close()

        Catch objException As Exception
            If myXmlReader IsNot Nothing Then
                myXmlReader.Close()
            End If
            MessageBox.Show("Project template file XML-handler failed.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        End Try

		' If the file has no EpiphinyProject table, Rows.Clear throws on Nothing, and the Catch
		' below returns False.
		Try
			objEpiphinyProjectTable.Rows.Clear()

			objXMLRow = objEpiphinyProjectTable.NewRow

			objXMLRow("ProjectName") = Me.ProjectName

			objXMLRow("DirectoryOfProjectRoot") = Me.DirectoryOfProjectRoot
			objXMLRow("DirectoryOfProjectCurrent") = Me.DirectoryOfProjectCurrent
			objXMLRow("ProjectTemplatePath") = Me.ProjectTemplatePath

			objXMLRow("ProjectCurrentSelectedDB") = Me.ProjectCurrentSelectedDB
			objXMLRow("ProjectCurrentSelectedDBTypeIndex") = Me.ProjectCurrentSelectedDBTypeIndex

			objXMLRow("DirectoryOfMetaDataset") = Me.DirectoryOfMetaDataset
			objXMLRow("DirectoryOfMetaParameter") = Me.DirectoryOfMetaParameter
			objXMLRow("DirectoryOfMetaLocation") = Me.DirectoryOfMetaLocation
			objXMLRow("DirectoryOfMetaSampleDate") = Me.DirectoryOfMetaSampleDate
			objXMLRow("DirectoryOfMetaUI") = Me.DirectoryOfMetaUI
			objXMLRow("DirectoryOfMetaGIS") = Me.DirectoryOfMetaGIS
			objXMLRow("DirectoryOfMetaLimits") = Me.DirectoryOfMetaLimits
			objXMLRow("DirectoryOfMetaLog") = Me.DirectoryOfMetaLog

			objXMLRow("MetaDatasetTemplate") = Me.MetaDatasetTemplate
			objXMLRow("MetaParameterTemplate") = Me.MetaParameterTemplate
			objXMLRow("MetaLocationTemplate") = Me.MetaLocationTemplate
			objXMLRow("MetaSampleDateTemplate") = Me.MetaSampleDateTemplate
			objXMLRow("MetaLimitsTemplate") = Me.MetaLimitsTemplate
			objXMLRow("MetaValidValueListTemplate") = Me.MetaValidValueListTemplate

			objXMLRow("MetaUIFieldsSelectorTemplate") = Me.MetaUIFieldsSelectorTemplate
			objXMLRow("MetaUIDataTemplate") = Me.MetaUIDataTemplate
			objXMLRow("MetaUIQueryTemplate") = Me.MetaUIQueryTemplate
			objXMLRow("MetaUIChartTemplate") = Me.MetaUIChartTemplate
			objXMLRow("MetaUIReportTemplate") = Me.MetaUIReportTemplate
			objXMLRow("MetaUIImportTemplate") = Me.MetaUIImportTemplate
			objXMLRow("MetaUIExportTemplate") = Me.MetaUIExportTemplate
			objXMLRow("MetaUIModuleTemplate") = Me.MetaUIModuleTemplate

			' The dates are stored differently from SaveEpiphinyProjectTemplate: the creation Date
			' goes in as a value, and the last-opened time as Now.ToString in the current culture.
			' ReadFromEpiFile tries CDate first on both.
			objXMLRow("ProjectCreatedOn") = Me.ProjectCreatedOn
			objXMLRow("ProjectCreatedBy") = Me.ProjectCreatedBy

			objXMLRow("ProjectLastTimeOpenedOn") = Now.ToString()
			objXMLRow("ProjectLastTimeOpenedBy") = g_objEpiphinyConfig.DefaultUserName

			objEpiphinyProjectTable.Rows.Add(objXMLRow)

			' WriteXml creates or overwrites strGivenPath with the single-row set.
			objXMLSet.WriteXml(strGivenPath)

			objEpiphinyProjectTable.Dispose()
			objXMLSet.Dispose()

			Return True

		Catch objException As Exception
			MessageBox.Show("Project template file XML-handler failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return False
		End Try

	End Function

    ''' <summary>
    ''' Registers the .epi path in a shared lock file and returns False when another running copy
    ''' already holds it. The lock file is consulted only when more than one matching process is
    ''' running. When only one is running, any lock file still present is deleted first. Whichever
    ''' branch is taken, a True result comes from InsertEpiToLockList.
    ''' </summary>
    Public Function CheckIfProjectIsOpenedAlready(ByVal strGivenEpiPath As String) As Boolean

        Try
            Dim objProcess As Process
            Dim intCounter As Integer = 0
            For Each objProcess In Process.GetProcesses
                ' The count includes this copy, so more than one means another copy is running.
                If IsProgramProcess(objProcess, "OBVIRO") Then
                    intCounter += 1
                End If
            Next

            Dim strFilePath As String

            ' The lock file is Epiphiny.loc under the Projects folder of the configured user root;
            ' InsertEpiToLockList and RemoveEpiFromLockList build the same path.
            strFilePath = g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot & "\Projects\Epiphiny.loc"


            Dim bolAlreadyOpened As Boolean = False

            ' With two copies running and the file listing "D:\Epi\Lake\Lake.epi", opening
            ' "d:/epi/lake/Lake.epi" matches and is refused; a path that is not listed falls
            ' through and is added.
            If intCounter > 1 Then
                If File.Exists(strFilePath) Then
                    Dim sr As StreamReader
                    Dim strEPI As String
                    sr = File.OpenText(strFilePath)
                    Do While sr.Peek <> -1
                        strEPI = sr.ReadLine()
                        ' Entries are one path per line and are compared ignoring case and "/" or
                        ' "\", the same way RemoveEpiFromLockList compares them.
                        If strEPI.Replace("/", "\").ToLower = strGivenEpiPath.Replace("/", "\").ToLower Then
                            bolAlreadyOpened = True
                            Exit Do
                        End If
                    Loop
                    ' The reader is closed before the message box below, so the file is not held
                    ' open while the message is shown.
                    sr.Close()

                    If bolAlreadyOpened = True Then
                        MessageBox.Show("EPIPHINY project " & vbNewLine & strGivenEpiPath & vbNewLine & "is already opened.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

            Else
                'Se if something went terribly wrong before.
                If File.Exists(strFilePath) Then
                    ' With only this copy running, no other copy can hold an entry, so the whole
                    ' list is discarded before the new entry is written.
                    File.Delete(strFilePath)
                End If
            End If


            ' Reached when no other copy holds the path; the entry is appended for this copy, and
            ' the insert's result becomes this method's result.
            Return (InsertEpiToLockList(strGivenEpiPath))


        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Appends one line per call: a new file starts with the path through WriteLine, and an
    ''' existing file gets the path plus a line break added at the end. Paths are not checked for
    ''' duplicates, so opening the same project twice adds two lines. A missing Projects folder, or
    ''' any other write error, shows the message and returns False.
    ''' </summary>
    Public Function InsertEpiToLockList(ByVal strGivenEpiPath As String) As Boolean
        Try
            Dim strFilePath As String
            strFilePath = g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot & "\Projects\Epiphiny.loc"

            If Not File.Exists(strFilePath) Then
                Dim sw As StreamWriter = File.CreateText(strFilePath)
                sw.WriteLine(strGivenEpiPath)
                sw.Close()

            Else
                strGivenEpiPath = strGivenEpiPath & vbNewLine
                ' WriteAllText with append set to True adds the text at the end instead of
                ' replacing the list.
                My.Computer.FileSystem.WriteAllText(strFilePath, strGivenEpiPath, True)
            End If
            Return True
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes the given path from the lock file. Without the file there is nothing to do. When
    ''' only one matching process remains, the whole file is deleted; otherwise the file is
    ''' rewritten without that path's lines.
    ''' </summary>
    Public Function RemoveEpiFromLockList(ByVal strGivenEpiPath As String) As Boolean
        Try
            Dim objProcess As Process
            Dim strFilePath As String
            strFilePath = g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot & "\Projects\Epiphiny.loc"

            If Not File.Exists(strFilePath) Then
                Return True
            End If

            Dim intCounter As Integer = 0
            For Each objProcess In Process.GetProcesses
                If IsProgramProcess(objProcess, "OBVIRO") Then
                    intCounter += 1
                End If

            Next

            If intCounter = 1 Then
                'Just remove the file and the only epiniphy process is about to close
                File.Delete(strFilePath)
                Return True
            End If

            Dim sr As StreamReader
            Dim strEPI, strContent As String

            ' Kept lines are joined with a line break after each, so the rewritten file keeps the
            ' one-path-per-line form that InsertEpiToLockList produces; if every line matched, an
            ' empty file is left.
            strContent = ""
            If File.Exists(strFilePath) Then
                sr = File.OpenText(strFilePath)
                Do While sr.Peek <> -1
                    strEPI = sr.ReadLine()
                    ' Every line equal to the path, ignoring case and "/" or "\", is dropped, so
                    ' duplicate entries for the same project go together.
                    If strEPI.Replace("/", "\").ToLower = strGivenEpiPath.Replace("/", "\").ToLower Then
                        Continue Do
                    Else
                        strContent = strContent & strEPI & vbNewLine
                    End If

                Loop
                sr.Close()

                ' WriteAllText with append set to False replaces the whole file; this runs only
                ' after the reader above has been closed, which releases the file.
                My.Computer.FileSystem.WriteAllText(strFilePath, strContent, False)

            End If

            Return True
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function
#End Region


End Class
End Namespace
