' Holds the stored description of one table field: name, type text, length, decimals, work area
' ID, flag, position, raw name bytes and a corrected output name. Each value lives in a private
' field behind a read/write property that stores exactly what it is given, with no checks or
' conversions, so unset strings stay Nothing and unset integers stay zero. PrintInfo is the only
' method, and it turns most of these values into a readable text block.
Imports System.Text
Namespace EPIPHINY
Public Class clsDbfField

    'PUBLIC PROPERTIES

    ' Field name
    Private m_strFieldName As String
    Public Property fldName() As String
        Get
            Return m_strFieldName
        End Get
        Set(ByVal Value As String)
            m_strFieldName = Value
        End Set
    End Property

    ' Field type
    Private m_strFieldType As String
    Public Property fldType() As String
        Get
            Return m_strFieldType
        End Get
        Set(ByVal Value As String)
            m_strFieldType = Value
        End Set
    End Property

    ' Field length
    Private m_intFieldLength As Integer
    Public Property fldLength() As Integer
        Get
            Return m_intFieldLength
        End Get
        Set(ByVal Value As Integer)
            m_intFieldLength = Value
        End Set
    End Property


    ' Number of digits after the decimal point
    Private m_intFieldDecimal As Integer
    Public Property fldDecimal() As Integer
        Get
            Return m_intFieldDecimal
        End Get
        Set(ByVal Value As Integer)
            m_intFieldDecimal = Value
        End Set
    End Property


    ' Work area ID
    Private m_intFieldWorkAreaID As Integer
    Public Property fldWorkID() As Integer
        Get
            Return m_intFieldWorkAreaID
        End Get
        Set(ByVal Value As Integer)
            m_intFieldWorkAreaID = Value
        End Set
    End Property


    ' Flag
    Private m_intFieldFlag As Integer
    Public Property fldFlag() As Integer
        Get
            Return m_intFieldFlag
        End Get
        Set(ByVal Value As Integer)
            m_intFieldFlag = Value
        End Set
    End Property

    ' Position
    Private m_intFieldPos As Integer
    Public Property fldPos() As Integer
        Get
            Return m_intFieldPos
        End Get
        Set(ByVal Value As Integer)
            m_intFieldPos = Value
        End Set
    End Property

    ' Bytes of the field name
    Private m_aByteName As Byte()
    ''' <summary>
    ''' The setter keeps the array reference it is given, so later changes to the caller's array
    ''' also show through this property.
    ''' </summary>
    Public Property FieldNameBtye() As Byte()
        Get
            Return m_aByteName
        End Get
        Set(ByVal Value As Byte())
            m_aByteName = Value
        End Set
    End Property

    ' Corrected name
    Private m_strOutputName As String
    Public Property CorrectName() As String
        Get
            Return m_strOutputName
        End Get
        Set(ByVal Value As String)
            m_strOutputName = Value
        End Set
    End Property


    ''' <summary>
    ''' Writes one CRLF-ended line per value, in the order name, type, length, decimals, work area
    ''' ID, flag, position; FieldNameBtye and CorrectName are not included.
    ''' </summary>
    Public Function PrintInfo() As String
        Dim s As New StringBuilder

        ' A Nothing name or type joins here as empty text, giving just "Field Name: ".
        s.Append("Field Name: " + m_strFieldName + vbCrLf)
        s.Append("Field Type: " + m_strFieldType + vbCrLf)
        ' The & operator turns the integer into text, so a length of 10 gives the line "Field
        ' Length: 10".
        s.Append("Field Length: " & m_intFieldLength & vbCrLf)
        s.Append("Field Decimals: " & m_intFieldDecimal & vbCrLf)
        s.Append("Field Work Area ID: " & m_intFieldWorkAreaID & vbCrLf)
        s.Append("Field Flag: " & m_intFieldFlag & vbCrLf)
        s.Append("Field Pos: " & m_intFieldPos & vbCrLf)
        Return s.ToString

    End Function
End Class
End Namespace
