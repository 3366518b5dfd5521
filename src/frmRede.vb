' On load, the form fills the database server field with the machine name, a colon and the path to
' estoque.fdb in the startup folder. Its buttons open the network help topic or close the form,
' and closing also disposes it.
Option Compare Text

Public Class frmRede

    Private Sub frmRede_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmRede_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strNomeHost As String = String.Empty
        Try
            ' If reading the name fails, it stays empty, and the server field then keeps its
            ' existing text.
            strNomeHost = My.Computer.Name
        Catch ex As Exception
        End Try

        Dim strIP As String = String.Empty
        Try
            ' Keeps only the first IPv4 address; a failed lookup leaves strIP empty.
            Dim ips As System.Net.IPAddress() = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName).AddressList
            For Each ip As System.Net.IPAddress In ips
                If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    strIP = ip.ToString
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

        If strIP <> String.Empty Then
        End If

        If strNomeHost <> String.Empty Then
            ' Example: host SRV with startup path C:\App gives "SRV:C:\App\estoque.fdb".
            txtNomeServerBdados.Text = strNomeHost + ":" + Application.StartupPath + "\estoque.fdb"
        End If
    End Sub

    Private Sub btnAjuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjuda.Click
        Call Help.ShowHelp(Me.txtHelp, "ecu.chm", HelpNavigator.Topic, "rede - configurando.htm")
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub


End Class
