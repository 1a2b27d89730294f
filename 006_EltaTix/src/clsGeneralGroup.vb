' Models one group list file on disk: its name, path, flags, description, data set path and who
' created and last changed it, and when. Every constructor first resets all fields through
' InitializeAll, then applies its arguments, and all but the parameterless one end with
' SelfCheckAvailable. SelfCheckAvailable sets availability from whether the path's file exists and
' fills an empty name from that file's name. The copy methods move state between instances, and
' the two compare methods check a second instance field by field, either as a yes/no match or as a
' numbered list of differences. Option Compare Text makes plain string comparisons in this file
' case-insensitive.
Option Compare Text
Option Explicit

Imports VB = Microsoft.VisualBasic
Imports System.IO

Public Class clsGeneralGroup

    ''' <summary>
    ''' Leaves the path empty and skips SelfCheckAvailable, so the instance starts unavailable until
    ''' a path is assigned through GroupListPath.
    ''' </summary>
    Public Sub New()
        Call InitializeAll()
    End Sub

    Public Sub New(ByVal strName As String, ByVal strPath As String)
        Call InitializeAll()
        m_GroupName = strName
        m_GroupPath = strPath
        ' Runs after both fields are set, so a name passed as "" is replaced by the file name when
        ' the file exists.
        Call SelfCheckAvailable()
    End Sub

    Public Sub New(ByVal strName As String, ByVal strPath As String, ByVal strGivenDefaultUser As String)
        Call InitializeAll()
        m_GroupName = strName
        m_GroupPath = strPath
        m_Creator = strGivenDefaultUser
        m_Operator = strGivenDefaultUser
        Call SelfCheckAvailable()
    End Sub

    Public Sub New(ByVal strName As String, ByVal strPath As String, ByVal intPosition As Integer, ByVal strGivenDefaultUser As String)
        Call InitializeAll()
        m_GroupName = strName
        m_GroupPath = strPath
        m_Creator = strGivenDefaultUser
        m_Operator = strGivenDefaultUser
        m_Position = intPosition
        Call SelfCheckAvailable()
    End Sub

    ''' <summary>
    ''' The blnAsGroup argument is stored in m_AsLibrary, so it surfaces as GroupListAsLibrary.
    ''' </summary>
    Public Sub New(ByVal strName As String, ByVal strPath As String, ByVal blnCalibrated As Boolean, ByVal blnAsDefault As Boolean, _
                  ByVal blnAsGroup As Boolean, ByVal intPosition As Integer, ByVal strGivenDefaultUser As String)
        Call InitializeAll()
        m_GroupName = strName
        m_GroupPath = strPath
        m_Calibrated = blnCalibrated
        m_AsDefault = blnAsDefault
        m_AsLibrary = blnAsGroup
        m_Creator = strGivenDefaultUser
        m_Operator = strGivenDefaultUser
        m_Position = intPosition
        Call SelfCheckAvailable()
    End Sub

    Private m_GroupName As String
    Public Property GroupListName() As String
        Get
            ' Derives the name lazily and keeps it. A blank name with path lists\Alpha.grp becomes
            ' "Alpha" if that file exists. A missing file leaves the name empty.
            If VB.Len(m_GroupName) = 0 AndAlso VB.Len(m_GroupPath) > 0 AndAlso File.Exists(m_GroupPath) Then
                m_GroupName = Path.GetFileNameWithoutExtension(m_GroupPath)
            End If
            Return m_GroupName
        End Get

        Set(ByVal Value As String)
            m_GroupName = Value
        End Set
    End Property

    Private m_GroupPath As String
    Public Property GroupListPath() As String
        Get
            Return m_GroupPath
        End Get

        Set(ByVal Value As String)
            m_GroupPath = Value
            ' Re-checks availability for the new path. A name that is already set is kept even if
            ' it came from the old path.
            Call SelfCheckAvailable()
        End Set
    End Property

    Private m_AsAvialable As Boolean
    Public Property GroupListAvailable() As Boolean
        Get
            ' Each read goes back to the disk, so a value stored through the setter lasts only
            ' until the next Get.
            Call SelfCheckAvailable()
            Return m_AsAvialable
        End Get

        Set(ByVal Value As Boolean)
            m_AsAvialable = Value
        End Set
    End Property

    Private m_Calibrated As Boolean
    Public Property GroupListCalibrated() As Boolean
        Get
            Return m_Calibrated
        End Get

        Set(ByVal Value As Boolean)
            m_Calibrated = Value
        End Set
    End Property

    Private m_AsDefault As Boolean
    Public Property GroupListAsDefault() As Boolean
        Get
            Return m_AsDefault
        End Get

        Set(ByVal Value As Boolean)
            m_AsDefault = Value
        End Set
    End Property


    Private m_AsLibrary As Boolean
    Public Property GroupListAsLibrary() As Boolean
        Get
            Return m_AsLibrary
        End Get

        Set(ByVal Value As Boolean)
            m_AsLibrary = Value
        End Set
    End Property

    Private m_Shared As Boolean
    Public Property GroupListAsShared() As Boolean
        Get
            Return m_Shared
        End Get

        Set(ByVal Value As Boolean)
            m_Shared = Value
        End Set
    End Property


    Private m_Position As Integer
    Public Property GroupPosition() As Integer
        Get
            Return m_Position
        End Get

        Set(ByVal Value As Integer)
            m_Position = Value
        End Set
    End Property

    Private m_strDesrition As String
    Public Property GroupDescription() As String
        Get
            Return m_strDesrition
        End Get

        Set(ByVal Value As String)
            m_strDesrition = Value
        End Set
    End Property

    Private m_OriginalDataSetPath As String
    Public Property DataSetPath() As String
        Get
            Return m_OriginalDataSetPath
        End Get

        Set(ByVal Value As String)
            m_OriginalDataSetPath = Value
        End Set
    End Property

    Private m_Creator As String
    Public Property CreatedBy() As String
        Get
            Return m_Creator
        End Get

        Set(ByVal Value As String)
            m_Creator = Value
        End Set
    End Property

    Private m_CreatedTime As Date
    Public Property CreatedOn() As Date
        Get
            Return m_CreatedTime
        End Get

        Set(ByVal Value As Date)
            m_CreatedTime = Value
        End Set
    End Property

    Private m_Operator As String
    Public Property LastModifiedBy() As String
        Get
            Return m_Operator
        End Get

        Set(ByVal Value As String)
            m_Operator = Value
        End Set
    End Property

    Private m_ModifiedTime As Date
    Public Property LastModifiedOn() As Date
        Get
            Return m_ModifiedTime
        End Get

        Set(ByVal Value As Date)
            m_ModifiedTime = Value
        End Set
    End Property

    Private m_strTempText As String
    Public Property TempText() As String
        Get
            Return m_strTempText
        End Get

        Set(ByVal Value As String)
            m_strTempText = Value
        End Set
    End Property

    Private m_blnTempFlag As Boolean
    Public Property TempFlag() As Boolean
        Get
            Return m_blnTempFlag
        End Get

        Set(ByVal Value As Boolean)
            m_blnTempFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored field without the derivation the GroupListName getter performs, so it can
    ''' be empty where GroupListName would not be.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_GroupName
    End Function

    ''' <summary>
    ''' Public, so it can reset an existing instance. Afterwards the shared flag is True, the
    ''' position is -1, both timestamps are the current time and availability is False. It does not
    ''' call SelfCheckAvailable.
    ''' </summary>
    Public Sub InitializeAll()

        m_GroupName = ""

        m_GroupPath = ""
        m_Shared = True
        m_OriginalDataSetPath = ""
        m_strDesrition = ""
        m_Calibrated = False
        m_AsDefault = False
        m_AsLibrary = False

        m_AsAvialable = False

        m_Creator = ""
        m_CreatedTime = VB.Now()
        m_Operator = ""
        m_ModifiedTime = VB.Now()

        m_Position = -1

        m_strTempText = ""
        m_blnTempFlag = False
    End Sub

    Public Sub SetLastModifiedTime()
        m_ModifiedTime = VB.Now()
    End Sub

    ''' <summary>
    ''' Name, description, data set path and audit fields come from CopyAssociatedInfoFrom. This
    ''' method adds path, flags and position. TempText and TempFlag are not copied.
    ''' </summary>
    Public Sub CopyAllGroupPropertiesFrom(ByVal objSource As clsGeneralGroup)

        Call CopyAssociatedInfoFrom(objSource)

        ' Written straight to the field, so no availability check runs here. Availability is
        ' copied from the source instead.
        m_GroupPath = objSource.GroupListPath
        m_Shared = objSource.GroupListAsShared
        m_AsDefault = objSource.GroupListAsDefault
        m_AsLibrary = objSource.GroupListAsLibrary
        m_Calibrated = objSource.GroupListCalibrated
        ' Reading the source's GroupListAvailable re-checks the source's file, so the copied value
        ' reflects the disk now, not the source's stored flag.
        m_AsAvialable = objSource.GroupListAvailable
        GroupPosition = objSource.GroupPosition

    End Sub

    Public Sub CopyAssociatedInfoFrom(ByVal objSource As clsGeneralGroup)

        ' Reading the source's GroupListName can itself fill the source's empty name from its
        ' path.
        m_GroupName = objSource.GroupListName
        m_OriginalDataSetPath = objSource.DataSetPath
        m_strDesrition = objSource.GroupDescription

        m_CreatedTime = objSource.CreatedOn
        m_Creator = objSource.CreatedBy
        m_ModifiedTime = objSource.LastModifiedOn
        m_Operator = objSource.LastModifiedBy

    End Sub

    ''' <summary>
    ''' Covers three cases: an empty path gives unavailable, an existing file gives available (and a
    ''' name if none is set), and a missing file gives unavailable.
    ''' </summary>
    Public Sub SelfCheckAvailable()

        If VB.Len(m_GroupPath) = 0 Then
            m_AsAvialable = False
        ElseIf File.Exists(m_GroupPath) = True Then
            m_AsAvialable = True
            If VB.Len(m_GroupName) = 0 Then
                m_GroupName = Path.GetFileNameWithoutExtension(m_GroupPath)
            End If
        Else
            m_AsAvialable = False
        End If
    End Sub

    ''' <summary>
    ''' Compares text fields case-insensitively and flags and timestamps exactly as their string
    ''' form. GroupPosition and the temp members take no part. Both GroupListAvailable reads hit the
    ''' disk.
    ''' </summary>
    Public Function GroupSimpleAsSameAs(ByVal objGivenGroup As clsGeneralGroup) As Boolean

        Try

            ' A field set to Nothing makes ToLower throw. The catch then shows a message box and
            ' reports no match.
            If GroupListPath.ToLower <> objGivenGroup.GroupListPath.ToLower Then
                Return False
            End If
            If GroupListName.ToLower <> objGivenGroup.GroupListName.ToLower Then
                Return False
            End If
            If DataSetPath.ToLower <> objGivenGroup.DataSetPath.ToLower Then
                Return False
            End If
            If GroupDescription.ToLower <> objGivenGroup.GroupDescription.ToLower Then
                Return False
            End If
            If GroupListAsDefault <> objGivenGroup.GroupListAsDefault Then
                Return False
            End If
            If GroupListAsLibrary <> objGivenGroup.GroupListAsLibrary Then
                Return False
            End If
            If GroupListAvailable <> objGivenGroup.GroupListAvailable Then
                Return False
            End If
            If GroupListCalibrated <> objGivenGroup.GroupListCalibrated Then
                Return False
            End If
            If GroupListAsShared <> objGivenGroup.GroupListAsShared Then
                Return False
            End If

            If CreatedBy.ToLower <> objGivenGroup.CreatedBy.ToLower Then
                Return False
            End If
            If LastModifiedBy.ToLower <> objGivenGroup.LastModifiedBy.ToLower Then
                Return False
            End If
            ' Dates are compared through ToString in the current culture. Values differing only by
            ' a fraction of a second count as equal.
            If CreatedOn.ToString <> objGivenGroup.CreatedOn.ToString Then
                Return False
            End If
            If LastModifiedOn.ToString <> objGivenGroup.LastModifiedOn.ToString Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a numbered change report into strReturnMsg and returns True if at least one line was
    ''' added. The header is always written, so strReturnMsg is never empty even when nothing
    ''' changed.
    ''' </summary>
    Public Function CompareUserAssociatedInfo(ByVal objGivenGroup As clsGeneralGroup, ByRef strReturnMsg As String) As Boolean

        Dim conChanged As Boolean
        Dim intLineNum As Integer

        conChanged = False
        Try
            ' The header names the given group. Each line reads "from this instance to the given
            ' one". For example, a differing name and description produce lines numbered 1 and 2.
            strReturnMsg = "Changes on " & objGivenGroup.GroupListName & vbCrLf
            intLineNum = 1
            If GroupListName.ToLower <> objGivenGroup.GroupListName.ToLower Then
                conChanged = True
                strReturnMsg = strReturnMsg & vbCrLf & intLineNum.ToString & ". Group name is changed from " & GroupListName & " to " & objGivenGroup.GroupListName
                intLineNum += 1
            End If
            If DataSetPath.ToLower <> objGivenGroup.DataSetPath.ToLower Then
                conChanged = True
                strReturnMsg = strReturnMsg & vbCrLf & intLineNum.ToString & ". Group data set is changed from " & vbCrLf & " " & DataSetPath & vbCrLf & vbCrLf & " to " & vbCrLf & " " & objGivenGroup.DataSetPath
                intLineNum += 1
            End If
            If GroupDescription.ToLower <> objGivenGroup.GroupDescription.ToLower Then
                conChanged = True
                strReturnMsg = strReturnMsg & vbCrLf & intLineNum.ToString & ". Group description is changed from " & vbCrLf & " " & GroupDescription & vbCrLf & " to " & vbCrLf & " " & objGivenGroup.GroupDescription
                intLineNum += 1
            End If

            If CreatedBy.ToLower <> objGivenGroup.CreatedBy.ToLower Then
                conChanged = True
                strReturnMsg = strReturnMsg & vbCrLf & intLineNum.ToString & ". Creator is changed from " & CreatedBy & " to " & objGivenGroup.CreatedBy
                intLineNum += 1
            End If
            If LastModifiedBy.ToLower <> objGivenGroup.LastModifiedBy.ToLower Then
                conChanged = True
                strReturnMsg = strReturnMsg & vbCrLf & intLineNum.ToString & ". LastModifiedBy is changed from " & LastModifiedBy & " to " & objGivenGroup.LastModifiedBy
                intLineNum += 1
            End If
            ' Reported only when this instance is at least one minute later than the given one. At
            ' 10:05 versus 10:03 the difference is 2 minutes and is reported. Reversed, it is -2
            ' and is silently ignored.
            If Date.Compare(LastModifiedOn, objGivenGroup.LastModifiedOn) <> 0 Then
                If LastModifiedOn.Subtract(objGivenGroup.LastModifiedOn).TotalMinutes >= 1 Then
                    conChanged = True
                    strReturnMsg = strReturnMsg & vbCrLf & intLineNum.ToString & ". LastModifiedOn is changed from " & LastModifiedOn & " to " & objGivenGroup.LastModifiedOn
                    intLineNum += 1
                End If
            End If
            If Date.Compare(CreatedOn, objGivenGroup.CreatedOn) <> 0 Then
                ' A differing creation time is reported only when the given group's CreatedOn
                ' differs from its own LastModifiedOn. A group never modified after creation has
                ' its creation difference ignored.
                If Date.Compare(objGivenGroup.CreatedOn, objGivenGroup.LastModifiedOn) <> 0 Then
                    conChanged = True
                    strReturnMsg = strReturnMsg & vbCrLf & intLineNum.ToString & ". CreatedOn is changed from " & CreatedOn & " to " & objGivenGroup.CreatedOn
                    intLineNum += 1
                End If

            End If
        Catch ex As Exception
            ' On an exception the report stops where it reached. The flag still returns whatever
            ' changes were found before the failure.
            MsgBox(Err.Description)
        End Try

        Return conChanged

    End Function

End Class
