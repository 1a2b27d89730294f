' Resolves the full path of each XML template kept in a Templates folder under g_strApplPath; each
' function returns that path when the file exists, otherwise the literal string "ERROR", so
' callers must test for that value before opening the file.
Option Strict Off
Option Explicit On

Imports System.Xml

Namespace EPIPHINY
Module GEMS_modXML

    Function FindDefaultParameterTemplate() As String

        Dim strFile As String

        ' The literal supplies the backslash separator, so g_strApplPath is expected to end
        ' without one.
        strFile = g_strApplPath & "\Templates\Parameter.xml"

        ' File.Exists returns False instead of throwing for a missing file, an invalid path or
        ' denied access, so all of these yield "ERROR".
        If System.IO.File.Exists(strFile) Then FindDefaultParameterTemplate = strFile Else FindDefaultParameterTemplate = "ERROR"

    End Function

    Function FindDefaultMetaParameterTemplate() As String

        Dim strFile As String

        strFile = g_strApplPath & "\Templates\MetaParameter.xml"

        If System.IO.File.Exists(strFile) Then FindDefaultMetaParameterTemplate = strFile Else FindDefaultMetaParameterTemplate = "ERROR"

    End Function
    Function FindDefaultLocationTemplate() As String

        Dim strFile As String

        strFile = g_strApplPath & "\Templates\Location.xml"

        If System.IO.File.Exists(strFile) Then FindDefaultLocationTemplate = strFile Else FindDefaultLocationTemplate = "ERROR"

    End Function

    Function FindDefaultMetaLocationTemplate() As String

        Dim strFile As String

        strFile = g_strApplPath & "\Templates\MetaLocation.xml"

        If System.IO.File.Exists(strFile) Then FindDefaultMetaLocationTemplate = strFile Else FindDefaultMetaLocationTemplate = "ERROR"

    End Function


    Function FindDefaultContactTemplate() As String

        Dim strFile As String

        strFile = g_strApplPath & "\Templates\Contac.xml"

        If System.IO.File.Exists(strFile) Then FindDefaultContactTemplate = strFile Else FindDefaultContactTemplate = "ERROR"

    End Function

    Function FindDefaultMetaDateTemplate() As String

        Dim strFile As String

        strFile = g_strApplPath & "\Templates\MetaDate.xml"

        If System.IO.File.Exists(strFile) Then FindDefaultMetaDateTemplate = strFile Else FindDefaultMetaDateTemplate = "ERROR"

    End Function

End Module
End Namespace
