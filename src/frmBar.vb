' Shows the shared wait text with a timer-driven progress bar that loops, clearing the shared
' fimBar flag on load and setting it when either button closes the form.
Option Compare Text
Public Class frmBar

    Private intB As Integer

    Private Sub btnB_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click, btnB.Click
        fimBar = True
        Me.Close()
    End Sub

    Private Sub frmBar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblAguarde.Text = strAguarde
        fimBar = False
        timerB.Start()
    End Sub

    Private Sub timerB_Tick(sender As Object, e As EventArgs) Handles timerB.Tick
        Try
            pB.PerformStep()
        Catch ex As Exception
        End Try
        intB += 1
        ' Every tenth tick resets the bar to zero so it cycles instead of stopping.
        If intB = 10 Then
            intB = 0
            pB.Value = 0
        End If
    End Sub
End Class
