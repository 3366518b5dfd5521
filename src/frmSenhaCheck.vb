Public Class frmSenhaCheck
    Inherits System.Windows.Forms.Form
    Friend lblTitulo As New Label
End Class
