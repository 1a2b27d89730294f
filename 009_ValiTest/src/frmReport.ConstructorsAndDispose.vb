Imports EltaTix
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Threading
Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Opening from a parent window sets only frmReportParent, so trdProgressFromParent stays
    ''' Nothing for this form.
    ''' </summary>
    Public Sub New(ByRef objFrom As Form)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        frmReportParent = objFrom
    End Sub
    ''' <summary>
    ''' Opening from a progress thread sets only trdProgressFromParent, so frmReportParent stays
    ''' Nothing and code using either field must allow for that.
    ''' </summary>
    Public Sub New(ByRef objThread As Thread)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        trdProgressFromParent = objThread
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, never when finalizing,
        ' because they may already be collected then.
        If disposing Then
            ' components can be Nothing when the designer created no container, so it is checked
            ' before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form must always be disposed, whatever the value of disposing, so it releases
        ' its window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
