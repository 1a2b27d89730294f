Option Compare Text

Module modWeb
    ''' <summary>
    ''' Const values get inlined, so other assemblies using this need rebuilding after edits.
    ''' </summary>
    Public Const c_strWebUrl As String = "http://downloads.example/z01/_downloads/"
End Module
