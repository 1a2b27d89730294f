Option Compare Text

''' <summary>
''' A sampling location with its name, alias list, coordinates and QA results. Because of Option
''' Compare Text, string = comparisons in this file ignore case.
''' </summary>
Public Class clsLocation
    Private m_strLocationName As String
    'clsLocation class might be better re-designed with aggregation using clsLocationCoordinates
    Private m_LocationType As EnumLocationType
    Private m_LocationSubType As EnumLocationSubType
    Private m_LocationMedium As EnumMediumType
    Private m_LocationStatus As EnumLocationStatus
    Private m_LocationDataSource As String
    'Other variables
    Private m_AltNames() As String
    Private m_AltNamesTotal As Integer
    'Variables for Coordinates
    Private m_Easting As Double
    Private m_Northing As Double
    Private m_CoordinatesName As String
    Private m_Description As String    'ADDED: 2010 07 14
    'ADDED: 2010 08 03
    Private m_QAString As String    'Contains Locations Check Results
    Private m_QAFlag As Boolean
    Private m_Selected As Boolean
    'END ADDED: 2010 07 14

    'Basic Constructors
    Public Sub New()
        InitializeAll()
    End Sub

    Public Sub New(ByVal myLocationName As String)
        InitializeAll()
        m_strLocationName = myLocationName
    End Sub

    Public Sub New(ByVal myLocationName As String, ByVal AltNames() As String)
        InitializeAll()
        m_strLocationName = myLocationName
        m_AltNames = AltNames
    End Sub

    'ADDED: 2013 04 02
    Public Sub New(ByVal myLocationName As String, ByVal AltNames() As String, ByVal myBlnStatus As Boolean)
        InitializeAll()
        m_strLocationName = myLocationName
        m_AltNames = AltNames
        ' myBlnStatus sets QAFlag only; everything else keeps the InitializeAll defaults.
        m_QAFlag = myBlnStatus
    End Sub

    Public Sub New(ByVal myLocationName As String, ByVal AltNames() As String, ByVal myEast As Double, ByVal myNorth As Double, ByVal myCoorSys As String, ByVal myDescription As String)
        'ADDED: 2010 07 14
        InitializeAll()
        m_strLocationName = myLocationName
        m_AltNames = AltNames
        m_Easting = myEast
        m_Northing = myNorth
        m_CoordinatesName = myCoorSys
        m_Description = myDescription
        'Last Updated: 2010 04 12
    End Sub
    'Additional Version
    'ADDED: 2015 12 30
    Public Sub New(ByVal myLocationName As String, ByVal AltNames() As String, ByVal myEast As Double, ByVal myNorth As Double, ByVal myCoorSys As String, ByVal myDescription As String, ByVal myDataSource As String)
        'Last Updated: 2015 12 30
        InitializeAll()
        m_strLocationName = myLocationName
        m_AltNames = AltNames
        m_Easting = myEast
        m_Northing = myNorth
        m_CoordinatesName = myCoorSys
        m_Description = myDescription
        m_LocationDataSource = myDataSource
    End Sub
    'Basic Properties
    Public Property LocationName() As String
        Get
            Return m_strLocationName
        End Get
        Set(ByVal value As String)
            m_strLocationName = value
        End Set
    End Property

    Public Property AltNames() As String()
        Get
            Return m_AltNames
        End Get
        Set(ByVal value As String())
            m_AltNames = value
        End Set
    End Property
    'TREAT AltNamesTotal as read only -> useful for modificaiton and removal
    Public ReadOnly Property AltNamesTotal() As Integer
        Get
            ' The count is always derived from the array, so it stays correct after adding or
            ' clearing aliases.
            If m_AltNames Is Nothing Then
                Return 0
            Else
                Return m_AltNames.Length
            End If
        End Get
    End Property

    'ADDED: 2010 06 14
    'Location decription
    Public Property LocationDescription() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property

    'Location Coordinates system
    Public Property LocationCoordinatesName() As String
        Get
            Return m_CoordinatesName
        End Get
        Set(ByVal value As String)
            m_CoordinatesName = value
        End Set
    End Property
    'Location Easting
    Public Property LocationEast() As Double
        Get
            Return m_Easting
        End Get
        Set(ByVal value As Double)
            m_Easting = value
        End Set
    End Property
    'Location Northing
    Public Property LocationNorth() As Double
        Get
            Return m_Northing
        End Get
        Set(ByVal value As Double)
            m_Northing = value
        End Set
    End Property

    'ADDED: 2010 08 03
    'QAString results
    'Just simple
    Public Property QAString() As String
        Get
            Return m_QAString
        End Get
        Set(ByVal value As String)
            m_QAString = value
        End Set
    End Property
    Public Property QAFlag() As Boolean
        Get
            Return m_QAFlag
        End Get
        Set(ByVal value As Boolean)
            m_QAFlag = value
        End Set
    End Property
    'ADDED: 2013 05 21
    Public Property Selected() As Boolean
        Get
            Return m_Selected
        End Get
        Set(ByVal value As Boolean)
            m_Selected = value
        End Set
    End Property
    'END ADDED: 2010 08 03

    Public Overrides Function ToString() As String
        Return m_strLocationName
    End Function

    'checks it the Locations are equal or not
    Public Function LocationAsSameAs(ByVal objTargetLocation As clsLocation) As Boolean
        'Compare Location Name
        If Not LocationName.ToUpper = objTargetLocation.LocationName.ToUpper Then Return False
        'Compare Coordinates Name
        If Not LocationCoordinatesName.ToUpper = objTargetLocation.LocationCoordinatesName.ToUpper Then Return False
        'Compare Description
        If Not LocationDescription = objTargetLocation.LocationDescription Then Return False
        'Compare Coordinates
        If Not LocationNorth = objTargetLocation.LocationNorth Then Return False
        ' Coordinates must match exactly as Double values; no tolerance is applied. The
        ' description comparison just above also ignores case under Option Compare Text.
        If Not LocationEast = objTargetLocation.LocationEast Then Return False
        'Compare Alias
        If Not AltNamesTotal = objTargetLocation.AltNamesTotal Then Return False
        ' The counts are equal here, so both are zero or both are positive. With no aliases the
        ' loop is skipped.
        If AltNamesTotal > 0 And objTargetLocation.AltNamesTotal > 0 Then
            For i As Integer = 0 To AltNamesTotal - 1
                ' Aliases are compared by position, so the same aliases in a different order count
                ' as different. Under Option Compare Text this = ignores case even though only one
                ' side is lowered.
                If Not AltNames(i).ToLower = objTargetLocation.AltNames(i) Then Return False
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' This uses the same matching as LocationPossibleEqualsTo, and also reports in
    ''' strReturnEqualPhase how the match was found. With blnGivenStrictCondition only the two names
    ''' are compared. strReturnEqualPhase is written only for a match or for the both-empty case; on
    ''' a plain mismatch it keeps whatever the caller passed in.
    ''' </summary>
    Public Function LocationPossibleEqualsCheck(ByVal objTargetLocation As clsLocation, ByVal blnGivenStrictCondition As Boolean, ByRef strReturnEqualPhase As String) As Boolean
        Try
            'ADDED: 2015 12 30
            If Len(LocationName) = 0 AndAlso Len(objTargetLocation.LocationName) = 0 Then
                ' Two empty names do not count as a match. If only one name is empty, the checks
                ' go on.
                strReturnEqualPhase = "Empty Location Name"
                Return False
            End If
            'END ADDED: 2015 12 30
            If LocationName.ToUpper = objTargetLocation.LocationName.ToUpper Then
                strReturnEqualPhase = "Same Location Name: " & LocationName
                Return True
            End If

            If Not blnGivenStrictCondition Then
                'ADDED: 2018 04 10
                'PROTECT SHOULD NOT CHECK Loc Alias if One Alias is Empty
                If objTargetLocation.AltNamesTotal = 0 Then
                    For i As Integer = 0 To AltNamesTotal - 1
                        If AltNames(i).ToUpper = objTargetLocation.LocationName.ToUpper Then
                            ' Example: this location "MW1" with alias "MW-01" at index 0, compared
                            ' with target "MW-01", reports "MW-01: Alias of Location MW1 (0) is
                            ' same as MW-01".
                            strReturnEqualPhase = AltNames(i) & ": Alias of Location " & LocationName & " (" & i & ") is same as " & objTargetLocation.LocationName
                            Return True
                        End If
                    Next
                Else
                    For j As Integer = 0 To objTargetLocation.AltNamesTotal - 1
                        If LocationName.ToUpper = objTargetLocation.AltNames(j).ToUpper Then
                            strReturnEqualPhase = "Location " & LocationName & " As Alias of " & objTargetLocation.LocationName & " (" & j & ")"
                            Return True
                        End If
                        ' When several pairs match, the order of checks decides which phrase is
                        ' reported. For each target alias the order is: own name against that
                        ' alias, then each own alias against the target name, then each own alias
                        ' against that alias.
                        For i As Integer = 0 To AltNamesTotal - 1
                            If AltNames(i).ToUpper = objTargetLocation.LocationName.ToUpper Then
                                strReturnEqualPhase = AltNames(i) & ": Alias of Location " & LocationName & " (" & i & ") is same as " & objTargetLocation.LocationName
                                Return True
                            End If
                            If AltNames(i).ToUpper = objTargetLocation.AltNames(j).ToUpper Then
                                strReturnEqualPhase = AltNames(i) & ": Alias of Location " & LocationName & " (" & i & ") is same as Alias of " & objTargetLocation.LocationName & " (" & j & ")"
                                Return True
                            End If
                        Next
                    Next
                End If
            End If

            Return False

        Catch ex As Exception

        End Try
    End Function

    'checks it one Location with 'Locatio Names/ Alias' of the otherLocation or reverse equals or not
    Public Function LocationPossibleEqualsTo(ByVal objTargetLocation As clsLocation) As Boolean
        ' This matches when either location's name or any alias equals the other location's name
        ' or any alias, ignoring case. Any exception gives False.
        Try
            'If the name equals then return TRUE
            If LocationName.ToUpper = objTargetLocation.LocationName.ToUpper Then Return True
            'ADDED: 2011 04 04
            'Check begin Locaiton with no space or tabs
            'IF End of Location Name includes SPACE or TABs Characters then REMOVE them in a loop
            Dim strOwnName As String = LocationName
            If Mid(strOwnName, Len(strOwnName)) = " " OrElse Mid(strOwnName, Len(strOwnName)) = Chr(9) Then
                ' Trailing spaces and tabs are removed from a copy of this location's own name, so
                ' the stored name is left untouched. The target's name is never trimmed. This only
                ' runs when the untrimmed names did not already match.
                ' Example: "MW-1 " followed by a tab becomes "MW-1". An empty or all-blank name
                ' makes Mid receive start 0, which raises an exception, and the Catch then returns
                ' False.
                Do
                    strOwnName = Mid(strOwnName, 1, Len(strOwnName) - 1)
                Loop While Mid(strOwnName, Len(strOwnName)) = " " OrElse Mid(strOwnName, Len(strOwnName)) = Chr(9)
            End If
            'END ADDED: 2011 04 04
            If strOwnName.ToUpper = objTargetLocation.LocationName.ToUpper Then Return True
            'If the comparing Location is having no Alias name then
            'Check compare with Current Name only
            If objTargetLocation.AltNamesTotal = 0 Then
                ' With no target aliases, only this location's aliases are compared with the
                ' target name.
                For i As Integer = 0 To AltNamesTotal - 1
                    If AltNames(i).ToUpper = objTargetLocation.LocationName.ToUpper Then Return True
                Next
            Else    'Else check compare with both current name and alias name
                For j As Integer = 0 To objTargetLocation.AltNamesTotal - 1
                    'First compare the current Name with the already Alias Name if the given objTargetLocation
                    If strOwnName.ToUpper = objTargetLocation.AltNames(j).ToUpper Then Return True
                    'If still not yet same then
                    'Compare its Alias up with the already Alias of the given objTargetLocation
                    For i As Integer = 0 To AltNamesTotal - 1
                        'If its Alias is True
                        If AltNames(i).ToUpper = objTargetLocation.LocationName.ToUpper OrElse AltNames(i).ToUpper = objTargetLocation.AltNames(j).ToUpper Then Return True
                    Next
                Next
            End If

            'If still Not equal means not equal      
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    'ADDED 2007 02 25
    Public Sub CopyLocationPropertiesFrom(ByVal objTargetLocation As clsLocation)
        'ADDED: 2010 06 14

        m_strLocationName = objTargetLocation.LocationName
        ' The alias array reference is shared with the source, so element changes show in both
        ' locations until either one grows its list through AddAliasLocationName.
        m_AltNames = objTargetLocation.AltNames
        m_AltNamesTotal = objTargetLocation.AltNamesTotal
        m_Easting = objTargetLocation.LocationEast
        m_Northing = objTargetLocation.LocationNorth
        m_CoordinatesName = objTargetLocation.LocationCoordinatesName
        m_Description = objTargetLocation.LocationDescription
        m_QAFlag = objTargetLocation.QAFlag
        m_QAString = objTargetLocation.QAString
        ' Type, subtype, medium, status and data source are not copied; they keep this location's
        ' values.
        m_Selected = objTargetLocation.m_Selected
        'Last Updated on: 2010 07 14
    End Sub

    'ADDED 2007 02 25
    Public Sub ClearLocationAlias()
        'Remove Alias name
        ReDim m_AltNames(0)
        ' This ends with no array, so AltNamesTotal reads 0 and the next AddAliasLocationName
        ' starts a new one-element array.
        m_AltNames = Nothing
    End Sub
    '---------------------------------------
    'ADDED: 2010 04 13
    Public Sub AddAliasLocationName(ByVal strGivenValue As String)
        ' Aliases are kept in insertion order with no duplicates, ignoring case, and never equal
        ' to the location's own name. Empty values are ignored.
        Try
            'EXIT SUB if value is empty
            If Len(strGivenValue) = 0 Then Exit Sub
            'Avoid Equals LocationName i.e. Same Name as Current Location Name
            If strGivenValue.ToUpper = m_strLocationName.ToUpper Then Exit Sub
            'Initialize variable to add to OtherCase
            Dim blnAdd2OtherMed As Boolean = True
            'Check OtherNames Level
            If m_AltNames Is Nothing Then
                'Check Existed Other Add to Other
                'Add to other
                ReDim m_AltNames(0)
                m_AltNames(0) = strGivenValue
                Exit Sub
            Else
                Dim intCurrentLength As Integer = m_AltNames.Length
                'Avoid dublication
                For i As Integer = 0 To m_AltNames.Length - 1
                    If strGivenValue.ToUpper = m_AltNames(i).ToUpper Then
                        'If already existed then
                        'Do not add Other
                        blnAdd2OtherMed = False
                        'Actually, exit here
                        Exit Sub
                    End If
                Next
                'Add to existed Other Medium Names
                'if not already existed
                If blnAdd2OtherMed Then
                    ' This grows the array by one and keeps the existing aliases. Example: length
                    ' 2 becomes indices 0 to 2, and the new alias goes at index 2.
                    ReDim Preserve m_AltNames(0 To m_AltNames.Length)
                    m_AltNames(intCurrentLength) = strGivenValue
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    '------------------------
    'ADDED: 2012 08 02
    'Merge another Location to the current Location
    'If the same Location or has the same Location Name then merge
    Public Sub MergeAnotherLocation(ByVal objGivenAnotherLocation As clsLocation)
        ' Only names are merged: the other location's name first, then its aliases. Each is
        ' filtered by AddAliasLocationName for empties, duplicates and this location's own name.
        ' Coordinates, description and QA fields stay as they are.
        Try
            '1. Add Target Locaiton Name as an Alias of this Location
            AddAliasLocationName(objGivenAnotherLocation.LocationName)
            For i As Integer = 0 To objGivenAnotherLocation.AltNamesTotal - 1
                AddAliasLocationName(objGivenAnotherLocation.AltNames(i))
            Next
        Catch ex As Exception

        End Try
    End Sub

    Public Sub InitializeAll()
        'ADDED: 2010 04 13
        m_strLocationName = ""
        m_AltNames = Nothing
        m_AltNamesTotal = 0
        m_Easting = 0
        m_Northing = 0
        m_CoordinatesName = ""
        m_Description = ""
        m_QAString = ""
        m_QAFlag = False
        ' Locations start out selected.
        m_Selected = True
        '----------------------------------
        m_LocationType = EnumLocationType.NotAssigned
        m_LocationSubType = EnumLocationSubType.NotAssigned
        m_LocationMedium = EnumMediumType.NotAssigned
        m_LocationStatus = EnumLocationStatus.NotAssigned
        m_LocationDataSource = ""
        'Last Updated: 2015 12 30
    End Sub

End Class
