' Holds one measured parameter and decides whether two such parameters refer to the same thing.
' The parameter has a primary name and CAS number, optional alias names and alias CAS numbers, a
' medium, a unit, an observation type and QA fields. Every constructor first calls InitializeAll,
' so unset fields start as empty strings, NotAssigned enums and Nothing alias arrays; it then
' overwrites only the values it was given. Alias arrays grow one slot at a time through
' AddAliasParameterName and AddAliasParameterCasNum, and MergeAnotherParameter drives those two to
' fold a second parameter into this one. Three comparison methods of differing looseness read the
' same fields: ParameterAsSameAs needs every compared field to agree, while the two PossibleEquals
' methods accept a single name, alias or CAS match. Option Compare Text makes =, <> and Select
' Case on strings case-insensitive throughout, even where only one side is upper- or lower-cased.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Math

Public Class clsParameter
    Private m_ParameterName As String
    ''' <summary>
    ''' Nothing means no aliases. AltNamesTotal reports 0 for it, so loops over 0 To AltNamesTotal -
    ''' 1 run no times instead of failing.
    ''' </summary>
    Private m_AltNames() As String
    Private m_CAS_Num As String
    ''' <summary>
    ''' Kept separate from m_CAS_Num: AddAliasParameterCasNum fills the primary number first and
    ''' only appends here once a primary exists.
    ''' </summary>
    Private m_AltCasNums() As String

    Private m_Medium As EnumMediumType
    Private m_Unit As String
    Private m_Observation As EnumObservationType
    Private m_QAString As String

    Private m_QAFlag As Boolean
    ''' <summary>
    ''' Starts True from InitializeAll, so a new parameter counts as selected until something clears
    ''' it.
    ''' </summary>
    Private m_Selected As Boolean

    Public Sub New()
        InitializeAll()
    End Sub

    Public Sub New(ByVal myParameterName As String)
        InitializeAll()
        m_ParameterName = myParameterName
    End Sub

    ''' <summary>
    ''' Takes (String, Boolean), while the next constructor takes (String, String), so the type of
    ''' the second argument decides between setting the QA flag and setting the CAS number.
    ''' </summary>
    Public Sub New(ByVal myParameterName As String, ByVal myQAFlag As Boolean)
        InitializeAll()
        m_ParameterName = myParameterName
        m_QAFlag = myQAFlag
    End Sub

    Public Sub New(ByVal myParameterName As String, ByVal myCasNum As String)
        InitializeAll()
        m_ParameterName = myParameterName
        m_CAS_Num = myCasNum
    End Sub

    Public Sub New(ByVal myParameterName As String, ByVal myCasNum As String, ByVal myQAFlag As Boolean)
        InitializeAll()
        m_ParameterName = myParameterName
        m_CAS_Num = myCasNum
        m_QAFlag = myQAFlag
    End Sub

    Public Sub New(ByVal myParameterName As String, ByVal myCasNum As String, ByVal myAltNames() As String)
        InitializeAll()
        m_ParameterName = myParameterName
        m_CAS_Num = myCasNum
        m_AltNames = myAltNames
    End Sub

    Public Sub New(ByVal myParameterName As String, ByVal myCasNum As String, ByVal myAltNames() As String, ByVal myAltCasNums() As String)
        InitializeAll()
        m_ParameterName = myParameterName
        m_CAS_Num = myCasNum
        m_AltNames = myAltNames
        m_AltCasNums = myAltCasNums
    End Sub

    Public Sub New(ByVal myParameterName As String, ByVal myCasNum As String, ByVal myAltNames() As String, ByVal myAltCasNums() As String, ByVal myQAFlag As Boolean)
        InitializeAll()
        m_ParameterName = myParameterName
        m_CAS_Num = myCasNum
        m_AltNames = myAltNames
        m_AltCasNums = myAltCasNums
        m_QAFlag = myQAFlag
    End Sub

    Public Sub New(ByVal myParameterName As String, ByVal myCasNum As String, ByVal myAltNames() As String, ByVal myAltCasNums() As String, ByVal myMedium As EnumMediumType, ByVal myObservation As EnumObservationType)
        InitializeAll()
        m_ParameterName = myParameterName
        m_CAS_Num = myCasNum
        m_AltNames = myAltNames
        m_AltCasNums = myAltCasNums
        m_Medium = myMedium
        m_Observation = myObservation
    End Sub

    Public Property ParameterName() As String
        Get
            ParameterName = m_ParameterName
        End Get
        Set(ByVal myValue As String)
            m_ParameterName = myValue
        End Set
    End Property

    Public Property AltNames() As String()
        Get
            AltNames = m_AltNames
        End Get
        Set(ByVal myValue As String())
            m_AltNames = myValue
        End Set
    End Property

    Public ReadOnly Property AltNamesTotal() As Integer
        Get
            If m_AltNames Is Nothing Then Return 0
            Return m_AltNames.Length
        End Get
    End Property

    Public Property CasNum() As String
        Get
            ' Returns an empty string rather than Nothing, so the comparison methods can call
            ' ToUpper or Replace on it directly.
            If m_CAS_Num Is Nothing Then
                CasNum = ""
            Else
                CasNum = m_CAS_Num
            End If
        End Get
        Set(ByVal myValue As String)
            m_CAS_Num = myValue
        End Set
    End Property

    Public Property AltCasNums() As String()
        Get
            AltCasNums = m_AltCasNums
        End Get
        Set(ByVal myValue As String())
            m_AltCasNums = myValue
        End Set
    End Property

    Public ReadOnly Property AltCasNumsTotal() As Integer
        Get
            If m_AltCasNums Is Nothing Then Return 0
            Return m_AltCasNums.Length
        End Get
    End Property

    Public Property Medium() As EnumMediumType
        Get
            Medium = m_Medium
        End Get
        Set(ByVal myValue As EnumMediumType)
            m_Medium = myValue
        End Set
    End Property

    Public Property Observation() As EnumObservationType
        Get
            Observation = m_Observation
        End Get
        Set(ByVal myValue As EnumObservationType)
            m_Observation = myValue
        End Set
    End Property

    Public Property Unit() As String
        Get
            ' Uses the same empty-for-Nothing rule as CasNum, which keeps Unit.ToUpper in
            ' ParameterAsSameAs from failing on an unset unit.
            If m_Unit Is Nothing Then
                Unit = ""
            Else
                Unit = m_Unit
            End If
        End Get
        Set(ByVal myValue As String)
            m_Unit = myValue
        End Set
    End Property

    Public Property QAString() As String
        Get
            QAString = m_QAString
        End Get
        Set(ByVal myValue As String)
            m_QAString = myValue
        End Set
    End Property

    Public Property QAFlag() As Boolean
        Get
            QAFlag = m_QAFlag
        End Get
        Set(ByVal myValue As Boolean)
            m_QAFlag = myValue
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Selected = m_Selected
        End Get
        Set(ByVal blnValue As Boolean)
            m_Selected = blnValue
        End Set
    End Property

    ''' <summary>
    ''' Maps a medium name to the enum, matched case-insensitively, so "water", "Water" and "WATER"
    ''' all give Water. Text that matches none of the listed names, including an empty string, falls
    ''' to NotAssigned, the same result as "NotAssigned" itself. A Nothing argument fails on ToUpper
    ''' before the Select is reached, and nothing here catches that exception.
    ''' </summary>
    Function cMediumType(ByVal strMedium As String) As EnumMediumType
        Dim strCheckMedium As String = strMedium.ToUpper

        Select Case strCheckMedium
            Case "WATER".ToUpper
                Return EnumMediumType.Water
            Case "SOIL".ToUpper
                Return EnumMediumType.Soil
            Case "AIR".ToUpper
                Return EnumMediumType.Air
            Case "OTHERS".ToUpper
                Return EnumMediumType.Others
            Case "Unknown".ToUpper
                Return EnumMediumType.Unknown
            Case "NotAssigned".ToUpper
                Return EnumMediumType.NotAssigned
            Case Else
                Return EnumMediumType.NotAssigned
        End Select
    End Function

    ''' <summary>
    ''' Returns only the primary name, so displaying or concatenating the object shows that name; a
    ''' parameter built without a name shows as an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_ParameterName
    End Function

    ''' <summary>
    ''' Strict equality that returns False at the first differing field among name, CAS number,
    ''' medium and unit, then requires equal alias counts and equal aliases position by position.
    ''' Observation, the QA fields and Selected are not compared. Because the counts are checked
    ''' first, both arrays have the same length by the time the loops run, so indexing the target by
    ''' intA stays in range. Alias order matters: own aliases {"A","B"} against target {"B","A"}
    ''' differ at index 0 and return False.
    ''' </summary>
    Public Function ParameterAsSameAs(ByVal objTargetParameter As clsParameter) As Boolean
        If ParameterName.ToUpper <> objTargetParameter.ParameterName.ToUpper Then Return False

        If CasNum.ToUpper <> objTargetParameter.CasNum.ToUpper Then Return False

        If Medium <> objTargetParameter.Medium Then Return False

        If Unit.ToUpper <> objTargetParameter.Unit.ToUpper Then Return False

        If AltNamesTotal <> objTargetParameter.AltNamesTotal Then Return False
        If AltCasNumsTotal <> objTargetParameter.AltCasNumsTotal Then Return False

        Dim intA As Integer
        If AltNamesTotal > 0 AndAlso objTargetParameter.AltNamesTotal > 0 Then
            For intA = 0 To AltNamesTotal - 1
                If AltNames(intA).ToLower <> objTargetParameter.AltNames(intA) Then Return False
            Next
        End If
        If AltCasNumsTotal > 0 AndAlso objTargetParameter.AltCasNumsTotal > 0 Then
            For intA = 0 To AltCasNumsTotal - 1
                If AltCasNums(intA).ToLower <> objTargetParameter.AltCasNums(intA) Then Return False
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Loose match that returns True on the first hit, in this order: exact name, name after
    ''' trailing whitespace is trimmed, any pairing of name or alias, and then any pairing of CAS
    ''' number or alias CAS number, but the CAS step runs only when blnGivenCompareCASToo is True.
    ''' No path compares medium or unit, so parameters in different media can still match. Example:
    ''' own name "Benzene " and target "BENZENE" fail step 1 but match in step 2 once the trailing
    ''' space is dropped.
    ''' </summary>
    Public Function ParameterPossibleEqualsTo(ByVal objTargetParameter As clsParameter, ByVal blnGivenCompareCASToo As Boolean) As Boolean
        Dim Lintindex As Integer
        Dim Lintindex2 As Integer

        '1. return true if there is exact match between the names
        '2. remove white space from the end of the target parameter name and the current parameter name, then again see if there is a match
        '3. compare only names
        '4. compare only CAS numbers

        '1
        If ParameterName.ToUpper = objTargetParameter.ParameterName.ToUpper Then Return True

        '2
        Dim strOwnName As String = ParameterName
        Dim strTargetName As String = objTargetParameter.ParameterName
        If Len(strOwnName) > 0 AndAlso (Mid(strOwnName, Len(strOwnName)) = " " OrElse Mid(strOwnName, Len(strOwnName)) = vbTab) Then
            ' This trims trailing spaces and tabs from copies of both names; the stored names
            ' are left untouched.
            Do While Len(strOwnName) > 0 AndAlso (Mid(strOwnName, Len(strOwnName)) = " " OrElse Mid(strOwnName, Len(strOwnName)) = vbTab)
                strOwnName = Mid(strOwnName, 1, Len(strOwnName) - 1)
            Loop
        End If
        ' The target copy is trimmed whether or not the own name had trailing whitespace. Leading
        ' whitespace and inner spaces are kept on both names.
        Do While Len(strTargetName) > 0 AndAlso (Mid(strTargetName, Len(strTargetName)) = " " OrElse Mid(strTargetName, Len(strTargetName)) = vbTab)
            strTargetName = Mid(strTargetName, 1, Len(strTargetName) - 1)
        Loop

        If strOwnName.ToUpper = strTargetName.ToUpper Then Return True

        '3 compare only names
        If objTargetParameter.AltNamesTotal = 0 Then
            ' When the target has no aliases, the only name test left is each own alias against
            ' the target's primary name.
            For Lintindex = 0 To AltNamesTotal - 1
                If AltNames(Lintindex).ToUpper = objTargetParameter.ParameterName.ToUpper Then Return True
            Next
        Else
            ' For each target alias, the trimmed own name is tested against it. The own aliases
            ' are then tested against both the target name and that alias, so every pairing of
            ' name or alias on one side with name or alias on the other is covered.
            For Lintindex2 = 0 To objTargetParameter.AltNamesTotal - 1
                If strOwnName.ToUpper = objTargetParameter.AltNames(Lintindex2).ToUpper Then Return True

                For Lintindex = 0 To AltNamesTotal - 1
                    If AltNames(Lintindex).ToUpper = objTargetParameter.ParameterName.ToUpper Then Return True
                    If AltNames(Lintindex).ToUpper = objTargetParameter.AltNames(Lintindex2).ToUpper Then Return True
                Next
            Next
        End If

        '4 compare only cas numbers
        If blnGivenCompareCASToo Then
            ' The primary CAS numbers count only when both are non-empty, so two parameters that
            ' both lack a CAS number do not match here. The alias loops below compare the text as
            ' stored, keeping any hyphens.
            If Len(CasNum) <> 0 AndAlso Len(objTargetParameter.CasNum) <> 0 AndAlso CasNum.ToUpper = objTargetParameter.CasNum.ToUpper Then Return True

            If objTargetParameter.AltCasNumsTotal = 0 Then
                For Lintindex = 0 To AltCasNumsTotal - 1
                    If AltCasNums(Lintindex).ToUpper = objTargetParameter.CasNum.ToUpper Then Return True
                Next
            Else
                For Lintindex2 = 0 To objTargetParameter.AltCasNumsTotal - 1
                    If CasNum.ToUpper = objTargetParameter.AltCasNums(Lintindex2).ToUpper Then Return True

                    For Lintindex = 0 To AltCasNumsTotal - 1
                        If AltCasNums(Lintindex).ToUpper = objTargetParameter.CasNum.ToUpper Then Return True
                        If AltCasNums(Lintindex).ToUpper = objTargetParameter.AltCasNums(Lintindex2).ToUpper Then Return True
                    Next
                Next
            End If

            ' Reached when CAS comparison was requested and found nothing. The Else branch returns
            ' False when it was not requested. Either way, all name tests have already failed.
            Return False
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Variant of ParameterPossibleEqualsTo that also reports, through strReturnEqualPhase, a
    ''' sentence naming the pair that matched; the string stays empty when nothing matched. With
    ''' blnGivenStrictCondition True, only the empty-name and exact-name tests run. Unlike
    ''' ParameterPossibleEqualsTo, names are not trimmed, and in non-strict mode CAS numbers are
    ''' always considered and compared with hyphens removed. The empty Catch swallows any exception,
    ''' and the function then returns False, the Boolean default.
    ''' </summary>
    Public Function ParameterPossibleEqualsCheck(ByVal objTargetParameter As clsParameter, ByVal blnGivenStrictCondition As Boolean, ByRef strReturnEqualPhase As String) As Boolean
        Dim Lintindex As Integer
        Dim Lintindex2 As Integer

        Try
            strReturnEqualPhase = ""

            ' Two parameters that both lack a name count as equal before any other field is looked
            ' at.
            If Len(ParameterName) = 0 And Len(objTargetParameter.ParameterName) = 0 Then
                strReturnEqualPhase = "Empty Parameter Name"
                Return True
            End If

            '1 return true if there is exact match between the names
            If ParameterName.ToUpper = objTargetParameter.ParameterName.ToUpper Then
                strReturnEqualPhase = "Same Parameter Name: " & ParameterName
                Return True
            End If

            If Not blnGivenStrictCondition Then
                '3 compare only names
                If Not Len(CasNum) = 0 And Not Len(objTargetParameter.CasNum) = 0 Then
                    ' Hyphens are stripped from both sides, so "12-34-5" and "12345" count as the
                    ' same CAS number.
                    If CasNum.Replace("-", "") = objTargetParameter.CasNum.Replace("-", "") Then
                        strReturnEqualPhase = "Parameter  " & ParameterName & "  has same Cas Number  " & CasNum & "  with Parameter  " & objTargetParameter.ParameterName
                        Return True
                    End If
                End If

                If objTargetParameter.AltNamesTotal = 0 Then
                    For Lintindex = 0 To AltNamesTotal - 1
                        If AltNames(Lintindex).ToUpper = objTargetParameter.ParameterName.ToUpper Then
                            strReturnEqualPhase = AltNames(Lintindex) & " : Alias of Parameter  " & ParameterName & "  (" & Lintindex & ") is same as  " & objTargetParameter.ParameterName
                            Return True
                        End If
                    Next
                Else
                    For Lintindex2 = 0 To objTargetParameter.AltNamesTotal - 1
                        ' Follows the same name and alias pairing as ParameterPossibleEqualsTo,
                        ' but uses the untrimmed own name.
                        If ParameterName.ToUpper = objTargetParameter.AltNames(Lintindex2).ToUpper Then
                            strReturnEqualPhase = "Parameter  " & ParameterName & "  is Alias of  " & objTargetParameter.ParameterName & "  (" & Lintindex2 & ")"
                            Return True
                        End If

                        For Lintindex = 0 To AltNamesTotal - 1
                            If AltNames(Lintindex).ToUpper = objTargetParameter.ParameterName.ToUpper Then
                                strReturnEqualPhase = AltNames(Lintindex) & " : Alias of Parameter  " & ParameterName & "  (" & Lintindex & ")  is same as  " & objTargetParameter.ParameterName
                                Return True
                            End If
                            If AltNames(Lintindex).ToUpper = objTargetParameter.AltNames(Lintindex2).ToUpper Then
                                strReturnEqualPhase = AltNames(Lintindex) & " : Alias of Parameter  " & ParameterName & "  (" & Lintindex & ")  is same as Alias of  " & objTargetParameter.ParameterName & "  (" & Lintindex2 & ")"
                                Return True
                            End If
                        Next
                    Next
                End If

                '4 compare only cas numbers
                If objTargetParameter.AltCasNumsTotal = 0 Then
                    For Lintindex = 0 To AltCasNumsTotal - 1
                        If AltCasNums(Lintindex).Replace("-", "") = objTargetParameter.CasNum.Replace("-", "") Then
                            ' Each match message carries the zero-based index of the alias that
                            ' matched, so a reader can tell which entry hit.
                            strReturnEqualPhase = ParameterName & " Alias Cas Number (" & Lintindex & "): " & AltCasNums(Lintindex) & " is same as " & objTargetParameter.ParameterName & " Cas Number"
                            Return True
                        End If
                    Next
                Else
                    For Lintindex2 = 0 To objTargetParameter.AltCasNumsTotal - 1
                        If CasNum.Replace("-", "") = objTargetParameter.AltCasNums(Lintindex2).Replace("-", "") Then
                            strReturnEqualPhase = ParameterName & " Cas Number: " & CasNum & " is same as " & objTargetParameter.ParameterName & " Alias Cas Number (" & Lintindex2 & ")"
                            Return True
                        End If

                        For Lintindex = 0 To AltCasNumsTotal - 1
                            If AltCasNums(Lintindex).Replace("-", "") = objTargetParameter.CasNum.Replace("-", "") Then
                                strReturnEqualPhase = ParameterName & " Alias Cas Number (" & Lintindex & "): " & AltCasNums(Lintindex) & " is same as " & objTargetParameter.ParameterName & " Cas Number"
                                Return True
                            End If
                            If AltCasNums(Lintindex).Replace("-", "") = objTargetParameter.AltCasNums(Lintindex2).Replace("-", "") Then
                                strReturnEqualPhase = ParameterName & " Alias Cas Number (" & Lintindex & "): " & AltCasNums(Lintindex) & " is same as " & objTargetParameter.ParameterName & " Alias Cas Number (" & Lintindex2 & ")"
                                Return True
                            End If
                        Next
                    Next
                End If
            End If

            ' Strict mode, or non-strict mode with no match, ends here with strReturnEqualPhase
            ' still empty.
            Return False
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Resets every field to its empty state. Constructors call it first, and it can be called
    ''' again to clear an object for reuse. The alias arrays become Nothing rather than empty
    ''' arrays, and the Total properties and AddAlias methods treat Nothing as having no aliases.
    ''' </summary>
    Public Sub InitializeAll()
        m_ParameterName = ""
        m_CAS_Num = ""
        m_Medium = EnumMediumType.NotAssigned
        m_Unit = ""
        m_Observation = EnumObservationType.NotAssigned
        m_AltNames = Nothing
        m_AltCasNums = Nothing
        m_QAString = ""
        m_QAFlag = False
        m_Selected = True
    End Sub

    ''' <summary>
    ''' Copies every field from the source through its properties, so a Nothing CAS number or unit
    ''' arrives as an empty string. The alias arrays are assigned, not cloned, so both objects share
    ''' the same array instances until one of them replaces its array or grows it with ReDim
    ''' Preserve in an AddAlias call.
    ''' </summary>
    Public Sub CopyParameterPropertiesFrom(ByVal objSourceParameter As clsParameter)
        m_ParameterName = objSourceParameter.ParameterName
        m_AltNames = objSourceParameter.AltNames
        m_CAS_Num = objSourceParameter.CasNum
        m_AltCasNums = objSourceParameter.AltCasNums
        m_Medium = objSourceParameter.Medium
        m_Unit = objSourceParameter.Unit
        m_Observation = objSourceParameter.Observation
        m_QAFlag = objSourceParameter.QAFlag
        m_QAString = objSourceParameter.QAString
        m_Selected = objSourceParameter.Selected
    End Sub

    ''' <summary>
    ''' Appends a name to the alias list unless it is empty, made only of spaces, equal to the
    ''' primary name or already present; each of these checks ignores case. The first alias creates
    ''' a one-slot array. The empty Catch swallows any failure and leaves the list as it was.
    ''' </summary>
    Public Sub AddAliasParameterName(ByVal strGivenValue As String)
        Dim blnAdd As Boolean
        Dim intcounter As Integer
        Dim Lintindex As Integer
        Try
            If Len(strGivenValue) = 0 Then Exit Sub
            If Len(strGivenValue.Replace(" ", "")) = 0 Then Exit Sub

            If strGivenValue.ToUpper = m_ParameterName.ToUpper Then Exit Sub

            blnAdd = True

            If m_AltNames Is Nothing Then
                ReDim m_AltNames(0)
                m_AltNames(0) = strGivenValue
                Exit Sub
            End If

            intcounter = m_AltNames.Length
            For Lintindex = 0 To m_AltNames.Length - 1
                If strGivenValue.ToUpper = m_AltNames(Lintindex).ToUpper Then
                    blnAdd = False
                    Exit For
                End If
            Next

            If blnAdd Then
                ' Raising the upper bound to the old length adds exactly one slot. With two
                ' aliases the bounds go from 0..1 to 0..2, and intcounter, taken before the loop
                ' as 2, indexes the new slot.
                ReDim Preserve m_AltNames(m_AltNames.Length)
                m_AltNames(intcounter) = strGivenValue
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores a CAS number as the primary number if none is set. Otherwise it appends the number to
    ''' the alias CAS list under the same empty, space-only, primary-match and duplicate rules as
    ''' AddAliasParameterName. Hyphens are kept here, so "12-34-5" and "12345" are stored as two
    ''' different numbers.
    ''' </summary>
    Public Sub AddAliasParameterCasNum(ByVal strGivenValue As String)
        Dim blnAdd As Boolean
        Dim intcounter As Integer
        Dim Lintindex As Integer

        Try
            If Len(strGivenValue) = 0 Then Exit Sub
            If Len(strGivenValue.Replace(" ", "")) = 0 Then Exit Sub

            If strGivenValue.ToUpper = m_CAS_Num.ToUpper Then Exit Sub

            If Len(m_CAS_Num) = 0 Then
                m_CAS_Num = strGivenValue
            Else
                blnAdd = True

                If m_AltCasNums Is Nothing Then
                    ReDim m_AltCasNums(0)
                    m_AltCasNums(0) = strGivenValue
                    Exit Sub
                End If

                intcounter = m_AltCasNums.Length
                For Lintindex = 0 To m_AltCasNums.Length - 1
                    If strGivenValue.ToUpper = m_AltCasNums(Lintindex).ToUpper Then
                        blnAdd = False
                        Exit For
                    End If
                Next

                If blnAdd Then
                    ' Sizing the array to intcounter, the old length, adds one slot, the same
                    ' growth the alias-name list uses.
                    ReDim Preserve m_AltCasNums(intcounter)
                    m_AltCasNums(intcounter) = strGivenValue
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Folds another parameter's identity into this one. Its primary name and aliases become
    ''' aliases here. Its CAS numbers become this object's primary CAS if that is empty, and alias
    ''' CAS numbers otherwise. The other's primary CAS is offered before its alias CAS numbers, so
    ''' it is the one that can fill an empty primary. Medium, unit, observation and QA fields are
    ''' left unchanged. The add methods drop blanks and duplicates, so merging the same parameter
    ''' twice adds nothing the second time.
    ''' </summary>
    Public Sub MergeAnotherParameter(ByVal objGivenAnotherParameter As clsParameter)
        Dim Lintindex As Integer

        Try
            With objGivenAnotherParameter
                AddAliasParameterName(.ParameterName)

                For Lintindex = 0 To .AltNamesTotal - 1
                    AddAliasParameterName(.AltNames(Lintindex))
                Next

                If Len(.CasNum) > 0 Then
                    AddAliasParameterCasNum(.CasNum)
                End If

                For Lintindex = 0 To .AltCasNumsTotal - 1
                    AddAliasParameterCasNum(.AltCasNums(Lintindex))
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Drops only the alias names; the primary name, the CAS number and the alias CAS numbers stay.
    ''' </summary>
    Public Sub ClearParameterAlias()
        m_AltNames = Nothing
    End Sub

    ''' <summary>
    ''' Drops only the alias CAS numbers; the primary CAS number is kept.
    ''' </summary>
    Public Sub ClearParameterCasAlias()
        m_AltCasNums = Nothing
    End Sub

End Class
