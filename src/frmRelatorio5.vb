Public Class frmRelatorio5
    Inherits System.Windows.Forms.Form
    Friend tstVendas As New ToolStripButton
End Class
