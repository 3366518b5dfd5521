Public Class frmFornecedor
    Inherits System.Windows.Forms.Form
End Class
