' Holds one saved query: a name and description, the full SQL text and its separate clause pieces
' (select, from, where, having, order), several flags, a start and end date, and "advanced"
' settings for the chosen parameters, locations and limits. Text moves both ways between the full
' statement and the pieces. SQL_GenerateSQLFromPahse joins the pieces into SQL_Statement, and
' SQL_ForcedReversePhase splits SQL_Statement back into select, from and where. Clearing and
' copying come in two layers: the Advanced_ versions first call the SQL_ versions and then handle
' the advanced fields. SameSQL and SameQuery rebuild the statements of both objects before
' comparing, so they change both objects as a side effect.
Namespace EPIPHINY
Public Class clsQuerySqlStatement


    Private m_QueryName As String
    Private m_strSQLDescription As String
    Private m_strSQLStatements As String
    Private m_strSQL_Select As String
    Private m_strSQL_From As String
    Private m_strSQL_Where As String
    Private m_strSQL_Order As String
    Private m_strSQL_Having As String
    Private m_blnChanged As Boolean
    ''' <summary>
    ''' Set to True only by SQL_GenerateSQLFromPahse when the pieces produce some text; cleared by
    ''' InitializeAll and SQL_Clear.
    ''' </summary>
    Private m_blnAsPhase As Boolean
    Private m_blnJoinQuery As Boolean
    Private m_strSingleFromSource As String
    Private m_strStartDate As String
    Private m_strEndDate As String
    Private m_strCurrentDBPath As String
    Private m_blnUsingSingleParameter As Boolean
    Private m_strSingleParameterName As String
    Private m_strParameterGroupName As String
    Private m_strParameterGroupPath As String
    Private m_blnUsingPartialParameterGroup As Boolean
    Private m_blnUsingSingleLocation As Boolean
    Private m_strSingleLocationName As String
    Private m_strLocationGroupName As String
    Private m_strLocationGroupPath As String
    Private m_blnUsingPartialLocationGroup As Boolean
    Private m_strLimitsPath As String
    Private m_strLimitsFactors As String
    Private m_blnSystemFlag As Boolean
    ''' <summary>
    ''' Caches the Advanced_GeneralRemarks text. An empty value means it must be rebuilt. Only
    ''' InitializeAll and Advanced_Clear empty it, so changing selections through the properties
    ''' afterwards does not refresh the cached text.
    ''' </summary>
    Private m_strGeneralRemarks As String
    Private m_objAllFields As New ArrayList

    Public Property SQL_Name() As String
        Get
            Return m_QueryName
        End Get
        Set(ByVal Value As String)
            m_QueryName = Value
        End Set
    End Property

    Public Property SQL_Description() As String
        Get
            Return m_strSQLDescription
        End Get
        Set(ByVal Value As String)
            m_strSQLDescription = Value
        End Set
    End Property

    Public Property SQL_Statement() As String
        Get
            Return m_strSQLStatements
        End Get
        Set(ByVal Value As String)
            m_strSQLStatements = Value
        End Set
    End Property

    Public Property SQL_Select() As String
        Get
            Return m_strSQL_Select
        End Get
        Set(ByVal Value As String)
            m_strSQL_Select = Value
        End Set
    End Property

    Public Property SQL_From() As String
        Get
            Return m_strSQL_From
        End Get
        Set(ByVal Value As String)
            m_strSQL_From = Value
        End Set
    End Property

    Public Property SQL_Where() As String
        Get
            Return m_strSQL_Where
        End Get
        Set(ByVal Value As String)
            m_strSQL_Where = Value
        End Set
    End Property

    Public Property SQL_Order() As String
        Get
            Return m_strSQL_Order
        End Get
        Set(ByVal Value As String)
            m_strSQL_Order = Value
        End Set
    End Property

    Public Property SQL_Having() As String
        Get
            Return m_strSQL_Having
        End Get
        Set(ByVal Value As String)
            m_strSQL_Having = Value
        End Set
    End Property

    Public Property SQL_Changed() As Boolean
        Get
            Return m_blnChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnChanged = Value
        End Set
    End Property
    Public Property SQL_AsPhase() As Boolean
        Get
            Return m_blnAsPhase
        End Get
        Set(ByVal Value As Boolean)
            m_blnAsPhase = Value
        End Set
    End Property


    Public Property SQL_JoinedQuery() As Boolean
        Get
            Return m_blnJoinQuery
        End Get
        Set(ByVal Value As Boolean)
            m_blnJoinQuery = Value
        End Set
    End Property


    Public Property SQL_SingleFromSource() As String
        Get
            Return m_strSingleFromSource
        End Get
        Set(ByVal Value As String)
            m_strSingleFromSource = Value
        End Set
    End Property

    Public Property SQL_StartDate() As String
        Get
            Return m_strStartDate
        End Get
        Set(ByVal Value As String)
            m_strStartDate = Value
        End Set
    End Property
    Public Property SQL_EndDate() As String
        Get
            Return m_strEndDate
        End Get
        Set(ByVal Value As String)
            m_strEndDate = Value
        End Set
    End Property


    Public Property Advanced_CurrentDB() As String
        Get
            Return m_strCurrentDBPath
        End Get
        Set(ByVal Value As String)
            m_strCurrentDBPath = Value
        End Set
    End Property

    Public Property Advanced_ParameterGroupName() As String
        Get
            Return m_strParameterGroupName
        End Get
        Set(ByVal Value As String)
            m_strParameterGroupName = Value
        End Set
    End Property

    Public Property Advanced_ParameterGroupPath() As String
        Get
            Return m_strParameterGroupPath
        End Get
        Set(ByVal Value As String)
            m_strParameterGroupPath = Value
        End Set
    End Property


    Public Property Advanced_LocationGroupName() As String
        Get
            Return m_strLocationGroupName
        End Get
        Set(ByVal Value As String)
            m_strLocationGroupName = Value
        End Set
    End Property

    Public Property Advanced_LocationGroupPath() As String
        Get
            Return m_strLocationGroupPath
        End Get
        Set(ByVal Value As String)
            m_strLocationGroupPath = Value
        End Set
    End Property

    Public Property Advanced_LimitsPath() As String
        Get
            Return m_strLimitsPath
        End Get
        Set(ByVal Value As String)
            m_strLimitsPath = Value
        End Set
    End Property

    Public Property Advanced_LimitsFactors() As String
        Get
            Return m_strLimitsFactors
        End Get
        Set(ByVal Value As String)
            m_strLimitsFactors = Value
        End Set
    End Property

    Public Property Advanced_SingleParameterName() As String
        Get
            Return m_strSingleParameterName
        End Get
        Set(ByVal Value As String)
            m_strSingleParameterName = Value
        End Set
    End Property

    Public Property Advanced_SingleLocationName() As String
        Get
            Return m_strSingleLocationName
        End Get
        Set(ByVal Value As String)
            m_strSingleLocationName = Value
        End Set
    End Property


    Public Property Advanced_UsingPartialParameterGroup() As Boolean
        Get
            Return m_blnUsingPartialParameterGroup
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingPartialParameterGroup = Value
        End Set
    End Property

    Public Property Advanced_UsingPartialLocationGroup() As Boolean
        Get
            Return m_blnUsingPartialLocationGroup
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingPartialLocationGroup = Value
        End Set
    End Property

    Public Property Advanced_UsingSingleParameter() As Boolean
        Get
            Return m_blnUsingSingleParameter
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingSingleParameter = Value
        End Set
    End Property

    Public Property Advanced_UsingSingleLocation() As Boolean
        Get
            Return m_blnUsingSingleLocation
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingSingleLocation = Value
        End Set
    End Property

    Public Property Advanced_SystemFlag() As Boolean
        Get
            Return m_blnSystemFlag
        End Get
        Set(ByVal Value As Boolean)
            m_blnSystemFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Built on first read and then returned unchanged, so later reads repeat the original
    ''' timestamp even after settings change.
    ''' </summary>
    Public ReadOnly Property Advanced_GeneralRemarks() As String
        Get
            If Len(m_strGeneralRemarks) = 0 Then
                Dim strLocation As String
                Dim strParameter As String
                ' With a single location the group lines are left out. Otherwise the group name,
                ' path and partial flag are shown, and concatenating the Boolean writes "True" or
                ' "False".
                If Advanced_UsingSingleLocation = True Then
                    strLocation = " Location Selected: " & Advanced_SingleLocationName & vbCrLf
                Else
                    strLocation = " Location Group Selected: " & Advanced_LocationGroupName & vbCrLf & _
                        " Location Group Path: " & Advanced_LocationGroupPath & vbCrLf & _
                        " Using group partially: " & Advanced_UsingPartialLocationGroup & vbCrLf
                End If

                If Advanced_UsingSingleParameter = True Then
                    strParameter = " Parameter Selected: " & Advanced_SingleParameterName & vbCrLf
                Else
                    strParameter = " Parameter Group Selected: " & Advanced_ParameterGroupName & vbCrLf & _
                    " Parameter Group Path: " & Advanced_ParameterGroupPath & vbCrLf & _
                    " Using group partially: " & Advanced_UsingPartialParameterGroup & vbCrLf
                End If

                ' A non-zero Len counts as True. The limits lines are added to the parameter
                ' block, and the limit options appear only when a limits path exists.
                If Len(Advanced_LimitsPath) Then
                    strParameter = strParameter & vbCrLf & _
                        " Selected Limits: " & Advanced_LimitsPath

                    If Len(Advanced_LimitsFactors) Then
                        strParameter = strParameter & vbCrLf & _
                            " Limits options: (" & Advanced_LimitsFactors & ")"
                    End If

                End If

                ' Reads the current project dataset and the configured default user at the moment
                ' of the first read, and formats Now with the current culture. The block is framed
                ' by dashed lines and ends with two blank lines.
                m_strGeneralRemarks = "-----------------------------------------------" & vbCrLf & _
                    " Dataset Name: " & MyProject.ProjectCurrentSelectedDB & vbCrLf & _
                    " User: " & g_objEpiphinyConfig.DefaultUserName & vbCrLf & _
                    " Date: " & Now.ToString & vbCrLf & vbCrLf & _
                     strLocation & vbCrLf & _
                     strParameter & vbCrLf & _
                     " SampleDate Selected: (" & SQL_StartDate & ") ~ (" & SQL_EndDate & ")" & vbCrLf & _
                     "-----------------------------------------------" & _
                    vbCrLf & vbCrLf
            End If

            Return m_strGeneralRemarks
        End Get
    End Property

    Public Sub New()

        ' Every constructor calls InitializeAll first, because it blanks the name and the
        ' statement, and only then applies any given values.
        InitializeAll()

    End Sub

    Public Sub New(ByVal strName As String)
        InitializeAll()
        m_QueryName = strName
    End Sub

    Public Sub New(ByVal strName As String, ByVal strSqlAll As String)
        InitializeAll()
        m_QueryName = strName
        m_strSQLStatements = strSqlAll

    End Sub

    ''' <summary>
    ''' Resets every field, including the query name and the cached remarks, to empty or False.
    ''' </summary>
    Public Sub InitializeAll()

        m_QueryName = ""
        m_strSQLDescription = ""
        m_strSQLStatements = ""

        m_strSQL_Select = ""
        m_strSQL_From = ""
        m_strSQL_Where = ""
        m_strSQL_Order = ""
        m_strSQL_Having = ""

        m_blnChanged = False
        m_blnAsPhase = False
        m_blnJoinQuery = False

        m_strSingleFromSource = ""
        m_strStartDate = ""
        m_strEndDate = ""

        m_strCurrentDBPath = ""
        m_blnUsingSingleParameter = False
        m_strSingleParameterName = ""
        m_strParameterGroupName = ""
        m_strParameterGroupPath = ""
        m_blnUsingPartialParameterGroup = False

        m_blnUsingSingleLocation = False
        m_strSingleLocationName = ""
        m_strLocationGroupName = ""
        m_strLocationGroupPath = ""
        m_blnUsingPartialLocationGroup = False


        m_strLimitsPath = ""
        m_strLimitsFactors = ""
        m_blnSystemFlag = False
        m_strGeneralRemarks = ""

    End Sub
    ''' <summary>
    ''' Clears only the SQL text, its pieces, the flags and the dates. The name, the advanced
    ''' selections and the cached remarks stay.
    ''' </summary>
    Public Sub SQL_Clear()
        m_strSQLDescription = ""
        m_strSQLStatements = ""
        m_strSQL_Select = ""
        m_strSQL_From = ""
        m_strSQL_Where = ""
        m_strSQL_Order = ""
        m_strSQL_Having = ""
        m_blnChanged = False
        m_blnAsPhase = False
        m_blnJoinQuery = False
        m_strSingleFromSource = ""
        m_strStartDate = ""
        m_strEndDate = ""
    End Sub
    ''' <summary>
    ''' Clears everything InitializeAll does except the query name, running the SQL-level clear
    ''' first.
    ''' </summary>
    Public Sub Advanced_Clear()
        SQL_Clear()
        m_strCurrentDBPath = ""
        m_blnUsingSingleParameter = False
        m_strSingleParameterName = ""
        m_strParameterGroupName = ""
        m_strParameterGroupPath = ""
        m_blnUsingPartialParameterGroup = False
        m_blnUsingSingleLocation = False
        m_strSingleLocationName = ""
        m_strLocationGroupName = ""
        m_strLocationGroupPath = ""
        m_blnUsingPartialLocationGroup = False

        m_strLimitsPath = ""
        m_strLimitsFactors = ""
        m_blnSystemFlag = False
        m_strGeneralRemarks = ""

    End Sub


    ''' <summary>
    ''' The pieces are joined in the order Select, From, Where, Having, Order, with nothing inserted
    ''' between them, so each piece must carry its own keyword and spacing. If all pieces are empty,
    ''' SQL_Statement and the AsPhase flag are left as they were.
    ''' </summary>
    Public Sub SQL_GenerateSQLFromPahse()

        Dim strSQLAll As String
        strSQLAll = m_strSQL_Select & _
                    m_strSQL_From & _
                    m_strSQL_Where & _
                    m_strSQL_Having & _
                    m_strSQL_Order

        If Len(strSQLAll) Then
            m_strSQLStatements = strSQLAll
            m_blnAsPhase = True
        End If

    End Sub


    Public Sub SQL_ForcedReversePhase()
        ''''''
        '''''' The content of SQL_Statement will be committed to the
        '''''' individual SQL phases, after it is defined.
        '''''' 

        If Len(SQL_Statement) = 0 Then Exit Sub

        Dim nPos As Integer
        Dim strHeader As String
        Dim strFullSQL As String

        strFullSQL = SQL_Statement

        ' The search ignores case and needs a space on both sides of the keyword. InStr returns 0
        ' when the keyword is missing and 1 when the text begins with it, and both cases leave the
        ' pieces untouched.
        strHeader = " FROM "
        nPos = InStr(strFullSQL, strHeader, CompareMethod.Text)
        If nPos <= 1 Then Exit Sub

        ' Example: for "SELECT a FROM t WHERE x=1", nPos is 9, so SQL_Select becomes "SELECT a "
        ' and the remainder " FROM t WHERE x=1" keeps the same boundary space.
        SQL_Select = Mid(strFullSQL, 1, nPos)
        strFullSQL = Mid(strFullSQL, nPos)

        strHeader = " WHERE "
        ' Continuing the example, nPos is 8 in the remainder, giving SQL_From " FROM t " and
        ' SQL_Where " WHERE x=1". Everything after the first WHERE, including any ORDER BY, goes
        ' into SQL_Where, and the existing SQL_Order and SQL_Having are left as they were.
        nPos = InStr(strFullSQL, strHeader, CompareMethod.Text)
        If nPos > 1 Then
            SQL_From = Mid(strFullSQL, 1, nPos)
            SQL_Where = Mid(strFullSQL, nPos)
        Else
            ' Without a WHERE, the rest goes to SQL_From and the later clauses are emptied.
            SQL_From = strFullSQL
            SQL_Where = ""
            SQL_Order = ""
            SQL_Having = ""
        End If

    End Sub

    ''' <summary>
    ''' Both statements are rebuilt from their pieces first, so both objects may change. The
    ''' comparison is case-insensitive but counts every space.
    ''' </summary>
    Public Function SameSQL(ByVal objQueryTarget As clsQuerySqlStatement) As Boolean
        SQL_GenerateSQLFromPahse()
        objQueryTarget.SQL_GenerateSQLFromPahse()
        If (m_strSQLStatements.ToUpper = objQueryTarget.SQL_Statement.ToUpper) Then Return True Else Return False
    End Function
    ''' <summary>
    ''' After rebuilding both statements, this compares the statement, the join flag, the single
    ''' source, the dates, the database and group paths, the partial, single and system flags, the
    ''' single names and the limits, all strings case-insensitively. The name, description, group
    ''' names, Changed and AsPhase are not compared. A Nothing string on this side throws when
    ''' upper-cased.
    ''' </summary>
    Public Function SameQuery(ByVal objQueryTarget As clsQuerySqlStatement) As Boolean

        SQL_GenerateSQLFromPahse()
        objQueryTarget.SQL_GenerateSQLFromPahse()
        If (m_strSQLStatements.ToUpper <> objQueryTarget.SQL_Statement.ToUpper) Then Return False
        If (m_blnJoinQuery <> objQueryTarget.SQL_JoinedQuery) Then Return False
        If (m_strSingleFromSource.ToUpper <> objQueryTarget.SQL_SingleFromSource.ToUpper) Then Return False
        If (m_strStartDate.ToUpper <> objQueryTarget.SQL_StartDate.ToUpper) Then Return False
        If (m_strEndDate.ToUpper <> objQueryTarget.SQL_EndDate.ToUpper) Then Return False

        If (m_strCurrentDBPath.ToUpper <> objQueryTarget.Advanced_CurrentDB.ToUpper) Then Return False
        If (m_strParameterGroupPath.ToUpper <> objQueryTarget.Advanced_ParameterGroupPath.ToUpper) Then Return False
        If (m_strLocationGroupPath.ToUpper <> objQueryTarget.Advanced_LocationGroupPath.ToUpper) Then Return False

        If (m_blnUsingPartialParameterGroup <> objQueryTarget.Advanced_UsingPartialParameterGroup) Then Return False
        If (m_blnUsingPartialLocationGroup <> objQueryTarget.Advanced_UsingPartialLocationGroup) Then Return False

        If (m_blnUsingSingleParameter <> objQueryTarget.Advanced_UsingSingleParameter) Then Return False
        If (m_blnUsingSingleLocation <> objQueryTarget.Advanced_UsingSingleLocation) Then Return False


        If (m_strSingleParameterName.ToUpper <> objQueryTarget.Advanced_SingleParameterName.ToUpper) Then Return False
        If (m_strSingleLocationName.ToUpper <> objQueryTarget.Advanced_SingleLocationName.ToUpper) Then Return False

        If (m_strLimitsPath.ToUpper <> objQueryTarget.Advanced_LimitsPath.ToUpper) Then Return False
        If (m_strLimitsFactors.ToUpper <> UCase(objQueryTarget.Advanced_LimitsFactors)) Then Return False
        If (m_blnSystemFlag <> objQueryTarget.Advanced_SystemFlag) Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Copies the SQL text, its pieces, the flags, the source and the dates. The target keeps its
    ''' own name and advanced settings.
    ''' </summary>
    Public Sub SQL_Copy(ByVal objQuerySource As clsQuerySqlStatement)
        m_strSQLDescription = objQuerySource.SQL_Description
        m_strSQLStatements = objQuerySource.SQL_Statement
        m_strSQL_Select = objQuerySource.SQL_Select
        m_strSQL_From = objQuerySource.SQL_From
        m_strSQL_Where = objQuerySource.SQL_Where
        m_strSQL_Order = objQuerySource.SQL_Order
        m_strSQL_Having = objQuerySource.SQL_Having
        m_blnChanged = objQuerySource.SQL_Changed
        m_blnAsPhase = objQuerySource.SQL_AsPhase
        m_blnJoinQuery = objQuerySource.SQL_JoinedQuery
        m_strSingleFromSource = objQuerySource.SQL_SingleFromSource
        m_strStartDate = objQuerySource.SQL_StartDate
        m_strEndDate = objQuerySource.SQL_EndDate

    End Sub
    ''' <summary>
    ''' Copies the SQL level first and then every advanced selection. The target keeps its own name
    ''' and its cached remarks text, so that text may still describe its earlier settings.
    ''' </summary>
    Public Sub Advanced_Copy(ByVal objQuerySource As clsQuerySqlStatement)
        SQL_Copy(objQuerySource)
        m_strCurrentDBPath = objQuerySource.Advanced_CurrentDB
        m_blnUsingSingleParameter = objQuerySource.Advanced_UsingSingleParameter
        m_strSingleParameterName = objQuerySource.Advanced_SingleParameterName
        m_strParameterGroupName = objQuerySource.Advanced_ParameterGroupName
        m_strParameterGroupPath = objQuerySource.Advanced_ParameterGroupPath
        m_blnUsingPartialParameterGroup = objQuerySource.Advanced_UsingPartialParameterGroup
        m_blnUsingSingleLocation = objQuerySource.Advanced_UsingSingleLocation
        m_strSingleLocationName = objQuerySource.Advanced_SingleLocationName
        m_strLocationGroupPath = objQuerySource.Advanced_LocationGroupPath
        m_strLocationGroupName = objQuerySource.Advanced_LocationGroupName
        m_blnUsingPartialLocationGroup = objQuerySource.Advanced_UsingPartialLocationGroup
        m_strLimitsPath = objQuerySource.Advanced_LimitsPath
        m_strLimitsFactors = objQuerySource.Advanced_LimitsFactors
        m_blnSystemFlag = objQuerySource.Advanced_SystemFlag

    End Sub

    ''' <summary>
    ''' Lists of queries show them by name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_QueryName
    End Function
End Class
End Namespace
