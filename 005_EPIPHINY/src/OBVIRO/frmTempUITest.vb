' Hides and restores the second column of the upper table layout as a side panel: loading the form
' hides it, the options button shows it and the X button hides it. ShowPanel saves the column
' width on hide so it can be restored on show.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb


Namespace EPIPHINY
Public Class frmTempUITest
    Public Property ShowSidePanel() As Boolean
        Get
            Return m_blnShowPanel
        End Get
        Set(ByVal value As Boolean)
            m_blnShowPanel = value
        End Set
    End Property

    Private m_blnShowPanel As Boolean
    Private slgPanelWidth As Single = 0
    Private Sub frmTempUITest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must be True first, or ShowPanel(False) would return early without saving the designer
        ' width.
        ShowSidePanel = True
        ShowPanel(False)

    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        ShowPanel(False)

    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        ShowPanel(True)
    End Sub

    Private Sub ShowPanel(ByVal blnGivenActionAsShow As Boolean)
        Try
            If blnGivenActionAsShow Then
                If ShowSidePanel = True Then
                    Exit Sub
                End If

                TableLayoutPanel_Upper_LeftAndRight.ColumnStyles().Item(1).Width = slgPanelWidth
                ShowSidePanel = True
            Else
                ' Without this guard, a second hide would save 0 over the real width, and the next
                ' show would restore a zero-width column.
                If ShowSidePanel = False Then
                    Exit Sub
                End If
                slgPanelWidth = TableLayoutPanel_Upper_LeftAndRight.ColumnStyles().Item(1).Width
                TableLayoutPanel_Upper_LeftAndRight.ColumnStyles().Item(1).Width = 0
                ShowSidePanel = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
