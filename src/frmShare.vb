Option Compare Text

''' <summary>
''' Shown at start while the serial is not valid: the program goes on as a trial.
''' </summary>
Public Class frmShare

    Private Sub frmShare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nRestantes As Integer = 0
        Integer.TryParse(strCliquesPermitidos, nRestantes)
        nRestantes = Math.Max(0, cliquesPermitidos - nRestantes)
        lblAviso.Text = "EstoqueCupom " & strVersao & " está sendo usado em teste." & vbNewLine & vbNewLine & _
            "Operações restantes no período de teste: " & nRestantes.ToString & vbNewLine & vbNewLine & _
            "Para ativar o programa, veja no menu Serial/Obter Serial como proceder."
    End Sub

    ''' <summary>
    ''' Disposed on closing, as frmRede and frmServerClient are, so the next start gets a fresh
    ''' notice: Mono fails (X error) when the same closed instance is shown with ShowDialog again.
    ''' </summary>
    Private Sub frmShare_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
