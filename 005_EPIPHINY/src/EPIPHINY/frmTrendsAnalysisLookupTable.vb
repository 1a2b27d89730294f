' Loads a statistics table into a grid when the form loads, then lets outside callers switch tabs
' or search the table for a row matching N2, N1 and W. A match returns that row's alpha value by
' reference and selects its cell. Closing the form only hides it, so the loaded table stays for
' later calls; only a failed load closes it for real.
Namespace EPIPHINY
Public Class frmTrendsAnalysisLookupTable
    ''' <summary>
    ''' Set only when the table fails to load, so FormClosing lets the close go ahead instead of
    ''' hiding.
    ''' </summary>
    Dim blnForcedToClose As Boolean = False

    Public Sub SetSelectedTabFromOutside(ByVal intGivenN2Value As Integer)
        Try
            ' The tab index is the N2 value minus 3, so N2 = 3 selects tab 0 and N2 = 5 selects
            ' tab 2.
            Me.TabControl1.SelectedIndex = intGivenN2Value - 3
            Me.Refresh()
            Me.Focus()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub SetMessageAndTableFromOutside(ByVal intGivenN2 As Integer, ByVal intGivenN1 As Integer, ByVal intGivenW As Integer, ByRef dblReturnAlphaValue As Double, ByVal strGivenMessageForN2 As String, ByVal strGivenMessageForN1 As String)
        Dim blnSuccess As Boolean

        Try
            Me.TabControl1.SelectedIndex = 0 'MWU
            Me.lblMsg1.Text = strGivenMessageForN1
            Me.lblMsg2.Text = strGivenMessageForN2
            ' When no row matches, the ByRef alpha keeps whatever value the caller passed in.
            blnSuccess = False
            Dim i As Integer
            ' Columns 0, 1 and 2 hold N2, N1 and W, and column 3 holds alpha; a cell that can't
            ' convert raises and is reported by the catch.
            For i = 0 To Me.DataGridView1.RowCount - 1
                If intGivenN2 = CInt(Me.DataGridView1.Rows(i).Cells(0).Value.ToString) Then
                    If intGivenN1 = CInt(Me.DataGridView1.Rows(i).Cells(1).Value.ToString) Then
                        If intGivenW = CInt(Me.DataGridView1.Rows(i).Cells(2).Value.ToString) Then
                            dblReturnAlphaValue = CDbl(Me.DataGridView1.Rows(i).Cells(3).Value.ToString)
                            Me.DataGridView1.Rows(i).Cells(3).Selected = True
                            blnSuccess = True
                            Exit For
                        End If
                    End If
                End If
                ' Assumes rows are sorted ascending by N2, so the scan stops early: searching N2 =
                ' 4 stops at the first row with N2 = 5.
                If intGivenN2 < CInt(Me.DataGridView1.Rows(i).Cells(0).Value.ToString) Then
                    blnSuccess = False
                    Exit For
                End If
            Next i
            Me.Refresh()
            Me.Focus()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmTrendsAnalysisLookupTable_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If blnForcedToClose Then Exit Sub
            Me.Hide()
            ' Cancelling after hiding keeps this instance and its grid alive for reuse.
            e.Cancel = True 
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmTrendsAnalysisLookupTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            blnForcedToClose = False

            Dim dtgStatisticsMWU As New DataTable

            ' The flag is set before Close so FormClosing allows the real close.
            If Not (modGroup.Read_StatisticsMWU(dtgStatisticsMWU)) Then
                blnForcedToClose = True
                Me.Close()
                Exit Sub
            End If

            Me.DataGridView1.DataSource = dtgStatisticsMWU
 
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
End Namespace
