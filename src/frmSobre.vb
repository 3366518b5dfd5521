Option Compare Text

''' <summary>
''' Ajuda > Sobre: program, version and licensee.
''' </summary>
Public Class frmSobre

    ''' <summary>
    ''' The labels are filled from shared program values on every load, so they show what those
    ''' values hold when the form opens.
    ''' </summary>
    Private Sub frmSobre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPrograma.Text = strPrograma
        lblVersao.Text = strVersao
        lblOwner.Text = strNomeEmpresa
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
