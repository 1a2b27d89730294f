' Holds one valid-value entry for a table field: the table, field name, data format, category, a
' single valid value or an array of them, a description and a flag. Both constructors begin with
' InitializeAll, so each string field starts as an empty string rather than Nothing, and
' SimplySameAs depends on that. CopyFrom copies an entry, SimplySameAs matches two entries without
' regard to case, and SimplyOldererThan orders them by number. ReturnAllValidValueAsStream joins
' the array into one marked-up string.
Option Compare Text

Public Class clsValidValueList_RR
    Private m_TableName As String
    Private m_FieldName As String
    Private m_strFieldDataFormat As String      'DON't alse forget InitializeAll()!!!


    Private m_strValidValue As String
    'This is for Single Valid Value
    Private m_astrValidValues() As String
    'This is for Array Valid Values
    Private m_intTotalValidValueNumbers As Integer

    Private m_strFieldCategory As String
    Private m_strDescription As String       '//Used to describde each validate field name from table
    Private m_blnFlag As Boolean             '//This is used for Pre-Use and Category Use


    Public Sub New()

        InitializeAll()

    End Sub

    ''' <summary>
    ''' Sets the fields from the arguments and clears the array. An entry built this way carries
    ''' only the single valid value.
    ''' </summary>
    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal strGivenFormat As String, ByVal strGivenCategory As String, ByVal strGivenValidValue As String, ByVal strGivenDescription As String, ByVal blnGivenFlag As Boolean)
        InitializeAll()

        m_TableName = strGivenTableName
        m_FieldName = strGivenFieldName
        m_strFieldDataFormat = strGivenFormat

        m_strFieldCategory = strGivenCategory

        m_strValidValue = strGivenValidValue
        m_astrValidValues = Nothing
        m_intTotalValidValueNumbers = 0

        m_strDescription = strGivenDescription
        m_blnFlag = blnGivenFlag

    End Sub

    Public Property FieldTableName() As String
        Get
            FieldTableName = m_TableName
        End Get
        Set(ByVal Value As String)
            m_TableName = Value
        End Set
    End Property

    Public Property FieldName() As String
        Get
            FieldName = m_FieldName
        End Get
        Set(ByVal Value As String)
            m_FieldName = Value
        End Set
    End Property

    Public Property FieldDataFormat() As String
        Get
            FieldDataFormat = m_strFieldDataFormat
        End Get
        Set(ByVal Value As String)
            m_strFieldDataFormat = Value
        End Set
    End Property

    Public Property FieldValidValue() As String
        Get
            FieldValidValue = m_strValidValue
        End Get
        Set(ByVal Value As String)
            m_strValidValue = Value
        End Set
    End Property

    Public Property FieldValidValueArray() As String()
        Get
            FieldValidValueArray = m_astrValidValues
        End Get
        Set(ByVal Value As String())
            m_astrValidValues = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts the current array on each read rather than using a stored total, so it follows any
    ''' array assigned through FieldValidValueArray. Nothing counts as zero.
    ''' </summary>
    Public ReadOnly Property FieldValidValueNumber() As Integer
        Get
            If m_astrValidValues Is Nothing Then
                FieldValidValueNumber = 0
            Else
                FieldValidValueNumber = m_astrValidValues.Length
            End If
        End Get
    End Property

    Public Property FieldCategory() As String
        Get
            FieldCategory = m_strFieldCategory
        End Get
        Set(ByVal Value As String)
            m_strFieldCategory = Value
        End Set
    End Property

    '//Description
    Public Property FieldDescription() As String
        Get
            FieldDescription = m_strDescription
        End Get
        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    Public Property FieldFlag() As Boolean
        Get
            FieldFlag = m_blnFlag
        End Get
        Set(ByVal Value As Boolean)
            m_blnFlag = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Len treats Nothing as length zero, so an empty field name and an unset one both give
        ' N/A.
        If Len(m_FieldName) <> 0 Then
            ToString = m_FieldName
        Else
            ToString = "N/A"
        End If

    End Function

    ''' <summary>
    ''' Resets every field except the flag, which keeps its current value. In a freshly constructed
    ''' object that value is False.
    ''' </summary>
    Public Sub InitializeAll()
        m_TableName = ""
        m_FieldName = ""
        m_strFieldDataFormat = ""               '//Don't forget!!!
        m_strValidValue = ""
        m_astrValidValues = Nothing
        m_intTotalValidValueNumbers = 0
        m_strFieldCategory = ""
        m_strDescription = ""
    End Sub

    ''' <summary>
    ''' Puts a [-#index] marker before each element and then appends one closing marker that repeats
    ''' the last index. So {"A","B"} gives [-#0]A[-#1]B[-#1], an empty array gives only [-#-1], and
    ''' Nothing gives an empty string.
    ''' </summary>
    Public Function ReturnAllValidValueAsStream() As String
        Dim intIndex As Integer
        ReturnAllValidValueAsStream = ""

        If m_astrValidValues Is Nothing Then
            ReturnAllValidValueAsStream = ""
        Else
            For intIndex = 0 To m_astrValidValues.Length - 1
                ReturnAllValidValueAsStream = ReturnAllValidValueAsStream & "[-#" & intIndex & "]" & m_astrValidValues(intIndex)
            Next
            ReturnAllValidValueAsStream = ReturnAllValidValueAsStream & _
                "[-#" & m_astrValidValues.Length - 1 & "]"
        End If

        Exit Function
    End Function

    Public Sub CopyFrom(ByVal objTemp As clsValidValueList_RR)
        m_TableName = objTemp.FieldTableName
        m_FieldName = objTemp.FieldName
        m_strFieldDataFormat = objTemp.FieldDataFormat
        m_strValidValue = objTemp.FieldValidValue
        ' Arrays are reference types, so both objects now hold the same array object and not
        ' copies of its elements. Changing an element through one object shows through the other.
        m_astrValidValues = objTemp.FieldValidValueArray
        m_intTotalValidValueNumbers = objTemp.FieldValidValueNumber
        m_strFieldCategory = objTemp.FieldCategory
        m_strDescription = objTemp.FieldDescription
        m_blnFlag = objTemp.FieldFlag

        Exit Sub
    End Sub

    ''' <summary>
    ''' Upper-cases both sides of the six string fields, then compares the flag, and returns False
    ''' at the first difference. The valid-value array is not compared. A field that is Nothing on
    ''' either side makes ToUpper throw.
    ''' </summary>
    Public Function SimplySameAs(ByVal objTemp As clsValidValueList_RR) As Boolean
        SimplySameAs = False
        If m_TableName.ToUpper <> objTemp.FieldTableName.ToUpper Then
            Exit Function
        End If

        If m_FieldName.ToUpper <> objTemp.FieldName.ToUpper Then
            Exit Function
        End If

        If m_strFieldDataFormat.ToUpper <> objTemp.FieldDataFormat.ToUpper Then
            Exit Function
        End If

        If m_strValidValue.ToUpper <> objTemp.FieldValidValue.ToUpper Then
            Exit Function
        End If

        If m_strFieldCategory.ToUpper <> objTemp.FieldCategory.ToUpper Then
            Exit Function
        End If

        If m_strDescription.ToUpper <> objTemp.FieldDescription.ToUpper Then
            Exit Function
        End If

        If m_blnFlag <> objTemp.FieldFlag Then
            Exit Function
        End If

        SimplySameAs = True

    End Function

    ''' <summary>
    ''' Orders two entries by format, then by single valid value, then by description, converting
    ''' each with CInt, so "2" counts as less than "10". Returns True only when this entry is
    ''' smaller at the first key that differs, and False when all three are equal. A value CInt
    ''' cannot convert, such as an empty string, throws InvalidCastException.
    ''' </summary>
    Public Function SimplyOldererThan(ByVal objTemp As clsValidValueList_RR) As Boolean
        SimplyOldererThan = False
        If CInt(m_strFieldDataFormat) < CInt(objTemp.FieldDataFormat) Then
            SimplyOldererThan = True
            Exit Function
        End If

        If CInt(m_strFieldDataFormat) > CInt(objTemp.FieldDataFormat) Then
            Exit Function
        End If

        ' Reached only when the formats are equal. For example, formats "3" and "3" with values
        ' "9" and "12" return True here.
        If CInt(m_strValidValue) < CInt(objTemp.FieldValidValue) Then
            SimplyOldererThan = True
            Exit Function
        End If

        If CInt(m_strValidValue) > CInt(objTemp.FieldValidValue) Then
            Exit Function
        End If

        ' Descriptions break the last tie. If they are equal, or this one is larger, the function
        ' keeps its initial False.
        If CInt(m_strDescription) < CInt(objTemp.FieldDescription) Then
            SimplyOldererThan = True
            Exit Function
        End If

    End Function

End Class
