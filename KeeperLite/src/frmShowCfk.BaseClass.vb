Partial Public Class frmShowCfk
    Inherits Parent
End Class
