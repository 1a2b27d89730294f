' Stand-in for the MathParser formula library (not the original): only the members that
' 009_ValiTest calls (Parser(Mode), Evaluate, Result). The formula is evaluated for real by
' handing it on to System.Data.DataTable.Compute.

Namespace MathParser

    Public Enum Mode
        Arithmetic
        Rad
    End Enum

    Public Class Parser
        Private m_dblResult As Double

        Public Sub New(ByVal givenMode As Mode)
        End Sub

        ' The value of the last formula that Evaluate accepted.
        Public ReadOnly Property Result() As Double
            Get
                Return m_dblResult
            End Get
        End Property

        ' True when the formula gives a number; False when it is not a formula DataTable.Compute reads.
        Public Function Evaluate(ByVal strFormula As String) As Boolean
            If strFormula Is Nothing OrElse strFormula.Trim.Length = 0 Then Return False
            Try
                Using dt As New System.Data.DataTable()
                    Dim objValue As Object = dt.Compute(strFormula, "")
                    If objValue Is Nothing OrElse objValue Is System.DBNull.Value Then Return False
                    Dim dblValue As Double = System.Convert.ToDouble(objValue, System.Globalization.CultureInfo.InvariantCulture)
                    If Double.IsNaN(dblValue) OrElse Double.IsInfinity(dblValue) Then Return False
                    m_dblResult = dblValue
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace
