Partial Class frmArrivalOutlay
    Inherits Parent

End Class
