' Shows and hides the right-hand panel of the SplitContainer_LR split view. Two buttons set the
' same Panel2Collapsed property in opposite directions, so the panel's visibility depends on
' whichever button was clicked last. The load, paint and click handlers below contain no
' statements.
Imports clVariableDynamic
Imports clsDatabase
Imports clThirdPartyTools
Imports ValiTest.AccuTest
Imports clsAccu
Imports Graphing.Graph
Imports Terrabase4
Imports System.Data.SqlClient
Imports SensorDataFastLane
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Forms
Imports System.Windows.Forms.Cursors
Imports System.Windows.Forms.ToolStripComboBox
Imports System.Windows.Forms.ToolStripButton
Namespace EPIPHINY
Public Class frmQueryResultNew


    Private blnShowPanel2 As Boolean = True


    ''' <summary>
    ''' Collapsing Panel2 lets Panel1 take the whole width of SplitContainer_LR; Button1 is the way
    ''' to bring the panel back.
    ''' </summary>
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click

        SplitContainer_LR.Panel2Collapsed = True

    End Sub

    ''' <summary>
    ''' Reverses btnX by un-collapsing Panel2; when the panel is already visible, the assignment
    ''' leaves the layout as it is.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        SplitContainer_LR.Panel2Collapsed = False


    End Sub

    Private Sub frmQueryResultNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub SplitContainer_OverAll_UD_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer_OverAll_UD.Panel1.Paint

    End Sub

    Private Sub ToolStripContainer1_BottomToolStripPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripContainer1.BottomToolStripPanel.Click

    End Sub

    Private Sub ToolStripProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripProgressBar1.Click

    End Sub
End Class
End Namespace
