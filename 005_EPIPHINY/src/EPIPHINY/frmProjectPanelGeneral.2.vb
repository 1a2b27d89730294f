Imports RapidReport

Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

End Class
End Namespace
