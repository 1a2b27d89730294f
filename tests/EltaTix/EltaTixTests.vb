Imports Xunit

Public Class EltaTixTests
    <Fact>
    Public Sub ConnectionSpellsNamesPerDatabase()
        Dim objConn As New EltaTix.clsConnectionOleDB
        Dim strSQL As String = "SELECT [a] FROM [t]"
        objConn.TableAndFieldNameHandler(2, strSQL)
        Assert.Equal("SELECT `a` FROM `t`", strSQL)
    End Sub
End Class
