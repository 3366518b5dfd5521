' Lets the user type a serial key, saves the trimmed text through CriarSobreescrever_serialKeyTXT
' and then ends the application. Option Compare Text makes the = and Like comparisons in this
' class case-insensitive. On load the form shows the version string strVersao, and each time it is
' activated it puts the cursor back in the serial box.
Option Compare Text

Public Class frmEntrarSerial2

    ''' <summary>
    ''' Activated fires every time the form regains focus, not only the first time. This keeps the
    ''' caret in txtSerial after the user switches back to this window.
    ''' </summary>
    Private Sub frmEntrarSerial_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtSerial.Focus()
    End Sub

    Private Sub frmEntrarSerial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' strVersao is a shared version string, shown here only for display.
        lblVersao.Text = strVersao
        ' Calling Focus in Load can have no effect while the form is not yet visible. The
        ' Activated handler repeats the call once the form is shown.
        txtSerial.Focus()

    End Sub

    'Criar serialKey.txt
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' A blank or all-space entry counts as a cancel: the form closes and nothing is written.
        ' For example, "   " trims to "" and takes this branch.
        If Trim(txtSerial.Text) = "" Then
            Me.Close()
        Else
            ' Only the trimmed text is saved, so "  ABC " is stored as "ABC". The End statement
            ' that follows stops the whole process right after the write, so control never returns
            ' to whatever opened this form.
            Call CriarSobreescrever_serialKeyTXT(Trim(txtSerial.Text))
            End
            Me.Close()
        End If
    End Sub

    Private Sub btnOk_Click_OLD2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Trim(txtSerial.Text) = "" Then
            Me.Close()
        Else
            Call CriarSobreescrever_serialKeyTXT(Trim(txtSerial.Text))
            Me.Close()
        End If
    End Sub

    Private Sub btnOk_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Trim(txtSerial.Text) = "" Then

        Else

            Dim serial As String = Trim(txtSerial.Text)

            If serial = Nothing Then
                Exit Sub
            End If

            Dim nInswizSeloAleatory As String = ""
            If nInswizSeloAleatory = "" Then
                nInswizSeloAleatory = strNumInstalacaoStandard  'Numero de Instalação ao em vez de nInswizSeloAleatory()
            End If

            If Not serial Like "ES*" Then
                MsgBox("Entrada de serial inválida. Por favor, corrija.", MsgBoxStyle.Information, "Erro...")
                txtSerial.SelectAll()
                txtSerial.SelectionStart = 0
                txtSerial.Focus()
                Exit Sub
            End If

            Dim codiHE As String = String.Empty


            Dim i As Integer

            For i = 1 To Len(serial)
                codiHE = codiHE & Hex(Asc(Mid$(serial, i, 1)))
            Next i

            Dim selo As String = String.Empty

            For i = 1 To Len(nInswizSeloAleatory)
                selo = selo & Hex(Asc(Mid$(nInswizSeloAleatory, i, 1)))
            Next i

            Dim pasta As String = Application.StartupPath
            Dim Arq As String = pasta & "\author.dll"

            Dim fsAuthor As New System.IO.FileStream(Arq, IO.FileMode.Create, IO.FileAccess.Write)
            Dim swAuthor As New System.IO.StreamWriter(fsAuthor)

            'Salvar dados
            Try
                swAuthor.WriteLine(codiHE)
                swAuthor.WriteLine(selo)
                swAuthor.Close()

            Catch ex As Exception
                MsgBox("ERRO AO GRAVAR o número Serial." & vbNewLine & "O sistema retornou: " & ex.Message, MsgBoxStyle.Critical, "ERROR...")
            Finally
                swAuthor.Close()
            End Try

            Me.Close()
        End If

    End Sub

    Private Sub btnOk_ClickOLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim serial As String = Trim(txtSerial.Text)

        If serial = Nothing Then
            Exit Sub
        End If
        Dim pasta As String = Application.StartupPath
        Dim Arq As String = pasta & "\author.dll"
        Dim fsAuthor As New System.IO.FileStream(Arq, IO.FileMode.Create, IO.FileAccess.Write)
        Dim swAuthor As New System.IO.StreamWriter(fsAuthor)


        'Salvar dados
        Try
            swAuthor.WriteLine(serial)
            swAuthor.Close()

        Catch ex As Exception
            MsgBox("ERRO AO GRAVAR o Serial." & vbNewLine & "O sistema restornou: -save author.dll- " & ex.Message, MsgBoxStyle.Critical, "ERROR...")
        Finally
            swAuthor.Close()
        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel closes the form without writing anything, the same result as submitting an empty
    ''' entry.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub


End Class
