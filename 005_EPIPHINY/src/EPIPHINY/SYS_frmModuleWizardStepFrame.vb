Namespace EPIPHINY
    ''' <summary>
    ''' Frame shared by the steps of a module wizard (the GEMS import: frmModule_OldGEMS_Start,
    ''' _Step1 and _End): a picture strip on the left, the step's controls in grpAction, and the
    ''' Back, Next and Cancel buttons at the bottom right. Each step joins its own handlers to the
    ''' buttons.
    ''' </summary>
    Public Class SYS_frmModuleWizardStepFrame

        'Windows form designer support
        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

    End Class
End Namespace
