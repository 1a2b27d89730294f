' Fills a ProEssentials scientific graph with eight random curves of twelve points each when the
' form loads, then groups them onto stacked axes, labels and styles them. Everything runs in the
' Load handler in order: data, axis grouping, labels, style, then reinitialize and repaint. Any
' exception is shown in a message box.
Namespace EPIPHINY
Public Class frmGraphTest
    Private Sub frmGraphTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            Dim y As Double


            ' Subsets and Points size the X and Y arrays filled by index below.
            Pesgo1.PeData.Subsets = 8
            Pesgo1.PeData.Points = 12
            Dim loop1 As Integer
            Dim Val As Double

            For loop1 = 0 To 7  ' subsets (curves) loop

                For y = 0 To 11 ' points loop

                    ' Every subset shares these X values: point 0 gets 10, point 11 gets 120.
                    Pesgo1.PeData.X(loop1, y) = (y + 1) * 10

                    ' Each subset uses its own range, base plus Rnd() times span; Rnd is at least
                    ' 0 and below 1, so subset 1 lands from 400 to just under 850.
                    If loop1 = 0 Then Val = 0.01 + Rnd() * 4

                    If loop1 = 1 Then Val = 400.0 + Rnd() * 450

                    If loop1 = 2 Then Val = 0.01 + Rnd() * 250

                    If loop1 = 3 Then Val = 90 + Rnd() * 65

                    If loop1 = 4 Then Val = 30 + Rnd() * 100

                    If loop1 = 5 Then Val = 20 + Rnd() * 80

                    If loop1 = 6 Then Val = 0.01 + Rnd() * 180

                    If loop1 = 7 Then Val = 100 + Rnd() * 30

                    Pesgo1.PeData.Y(loop1, y) = Val

                Next y

            Next loop1

            'used to set subsets to axes... 8 subsets separated into 6 axes 
            Pesgo1.PeGrid.MultiAxesSubsets(0) = 1
            Pesgo1.PeGrid.MultiAxesSubsets(1) = 1
            Pesgo1.PeGrid.MultiAxesSubsets(2) = 1
            Pesgo1.PeGrid.MultiAxesSubsets(3) = 1
            Pesgo1.PeGrid.MultiAxesSubsets(4) = 1
            ' Counts add to 8, so subsets 5 through 7 share the sixth axis.
            Pesgo1.PeGrid.MultiAxesSubsets(5) = 3

            Pesgo1.PeString.SubsetLabels(0) = "NPSHR"
            Pesgo1.PeString.SubsetLabels(1) = "Head"
            Pesgo1.PeString.SubsetLabels(2) = "Efficiency"
            Pesgo1.PeString.SubsetLabels(3) = "Power"
            Pesgo1.PeString.SubsetLabels(4) = "TEST-1"
            Pesgo1.PeString.SubsetLabels(5) = "TEST-2"
            Pesgo1.PeString.SubsetLabels(6) = "TEST-3"
            Pesgo1.PeString.SubsetLabels(7) = "TEST-4"

            ' Six axes grouped into sections of 1, 3 and 2.
            Pesgo1.PeGrid.OverlapMultiAxes(0) = 1
            Pesgo1.PeGrid.OverlapMultiAxes(1) = 3
            Pesgo1.PeGrid.OverlapMultiAxes(2) = 2

            ' These add to 1.0, splitting height among the three sections.
            Pesgo1.PeGrid.MultiAxesProportions(0) = 0.3
            Pesgo1.PeGrid.MultiAxesProportions(1) = 0.3
            Pesgo1.PeGrid.MultiAxesProportions(2) = 0.4
            Pesgo1.PeGrid.WorkingAxis = 0

            Pesgo1.PeGrid.Option.MultiAxisStyle = Gigasoft.ProEssentials.Enums.MultiAxisStyle.SeparateAxes

            Pesgo1.PeString.XAxisLabel = "Flow (gpm)"

            Pesgo1.PeUserInterface.Menu.MultiAxisStyle = Gigasoft.ProEssentials.Enums.MenuControl.Hide

            Pesgo1.PeColor.BitmapGradientMode = True
            Pesgo1.PeColor.QuickStyle = Gigasoft.ProEssentials.Enums.QuickStyle.MediumInset

            ' Applies the settings above before Refresh repaints.
            Pesgo1.PeFunction.ReinitializeResetImage()

            Pesgo1.Refresh()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
End Namespace
