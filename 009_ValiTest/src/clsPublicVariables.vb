' Wraps module-level variables declared outside this class as instance properties. The class
' stores nothing of its own: every getter and setter reads or writes the shared g_ variable
' directly. A value set through one instance is therefore seen through every other instance, and
' by any code that uses the globals directly. Three of the properties map onto fixed slots of the
' g_strINIOriginals array instead of separate variables. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports EltaTix
''' <summary>
''' Creating a new instance does not reset any value, because all state lives in the globals behind
''' it.
''' </summary>
Public Class clsPublicVariables

    ''' <summary>
    ''' Each property follows the same pattern: Get returns the global and Set overwrites it, with
    ''' no validation, trimming or change notification.
    ''' </summary>
    Public Property SystemUserName() As String
        Get
            Return g_strSystemUserName
        End Get
        Set(ByVal value As String)
            g_strSystemUserName = value
        End Set
    End Property

    Public Property UserSetProjectName() As String
        Get
            Return g_strProjectName
        End Get
        Set(ByVal value As String)
            g_strProjectName = value
        End Set

    End Property

    Public Property ApplicationPath() As String
        Get
            Return g_strApplPath
        End Get
        Set(ByVal value As String)
            g_strApplPath = value
        End Set

    End Property

    Public Property MyDocumentFolder() As String
        Get
            Return g_strMyDocumentFolder
        End Get
        Set(ByVal value As String)
            g_strMyDocumentFolder = value
        End Set

    End Property

    Public Property SystemTempFolder() As String
        Get
            Return g_strUserTempFolder
        End Get
        Set(ByVal value As String)
            g_strUserTempFolder = value
        End Set

    End Property

    Public Property ProjectFixedWorkingPath() As String
        Get
            Return g_strValiTestFixedWorkingPath
        End Get
        Set(ByVal value As String)
            g_strValiTestFixedWorkingPath = value
        End Set

    End Property


    ''' <summary>
    ''' The getter hands out whatever the global currently holds, which is Nothing until some code
    ''' assigns it.
    ''' </summary>
    Public Property AiFolder() As clsAiFolder
        Get
            Return g_objAiFolder
        End Get
        Set(ByVal value As clsAiFolder)
            g_objAiFolder = value
        End Set
    End Property


    ''' <summary>
    ''' This flag and the two that follow are independent globals; setting one does not clear the
    ''' others.
    ''' </summary>
    Public Property OpenAsDll() As Boolean
        Get
            Return g_blnOpenAsDll
        End Get
        Set(ByVal value As Boolean)
            g_blnOpenAsDll = value
        End Set
    End Property

    Public Property OpenAsQA() As Boolean
        Get
            Return g_blnOpenAsQA
        End Get
        Set(ByVal value As Boolean)
            g_blnOpenAsQA = value
        End Set
    End Property

    Public Property OpenAsQueryResultQA() As Boolean
        Get
            Return g_blnOpenAsQueryResultQA
        End Get
        Set(ByVal value As Boolean)
            g_blnOpenAsQueryResultQA = value
        End Set
    End Property

    Public Property SkipScanDB() As Boolean
        Get
            Return g_blnSkipScanDB
        End Get
        Set(ByVal value As Boolean)
            g_blnSkipScanDB = value
        End Set
    End Property

    Public Property PredefinedFinalDBPath() As String
        Get
            Return g_strPredefinedFinalDBPath
        End Get
        Set(ByVal value As String)
            g_strPredefinedFinalDBPath = value
        End Set
    End Property

    Public Property OutsideCallerConfigurationTemplate() As String
        Get
            Return g_strOutsideCallConfugyrationTemplate
        End Get
        Set(ByVal value As String)
            g_strOutsideCallConfugyrationTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' Slot 0 of g_strINIOriginals. This property and the next two index the array directly. The
    ''' array must exist and hold at least three elements before any of them is read or set,
    ''' otherwise the access throws.
    ''' </summary>
    Public Property LibraryParameterTemplatePath As String
        Get
            Return g_strINIOriginals(0)
        End Get
        Set(value As String)
            g_strINIOriginals(0) = value
        End Set
    End Property

    ''' <summary>
    ''' Slot 1 of the same array that backs LibraryParameterTemplatePath.
    ''' </summary>
    Public Property LibraryLocationTemplatePath As String
        Get
            Return g_strINIOriginals(1)
        End Get
        Set(value As String)
            g_strINIOriginals(1) = value
        End Set
    End Property

    ''' <summary>
    ''' Slot 2 of g_strINIOriginals. Writing here overwrites whatever that slot held, whichever code
    ''' set it.
    ''' </summary>
    Public Property WorkLogFolder As String
        Get
            Return g_strINIOriginals(2)
        End Get
        Set(value As String)
            g_strINIOriginals(2) = value
        End Set
    End Property


    Public Property OutsidePredefinedLogFilePath() As String
        Get
            Return g_strOutsidePredefinedLogFilePath
        End Get
        Set(ByVal value As String)
            g_strOutsidePredefinedLogFilePath = value
        End Set
    End Property


    ''' <summary>
    ''' Exposes the same shared object held in g_MySimpleReg. Assigning a new value replaces it for
    ''' all users of the global.
    ''' </summary>
    Public Property ValiTestSimpleReg() As clsObviroSimpleReg
        Get
            Return g_MySimpleReg
        End Get
        Set(ByVal value As clsObviroSimpleReg)
            g_MySimpleReg = value
        End Set
    End Property

End Class
