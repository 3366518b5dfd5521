Public Class frmSerial2
    Inherits System.Windows.Forms.Form
End Class
