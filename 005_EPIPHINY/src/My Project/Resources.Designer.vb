Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's resources (My.Resources). The program's own images are not in the repository:
    ''' each image is a blank placeholder of its size.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>Image of the "Remove Preset" button (frmPresetsForScatterPlot): blank placeholder.</summary>
        Friend ReadOnly Property Close() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property
    End Module
End Namespace
