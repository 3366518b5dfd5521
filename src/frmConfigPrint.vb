' Option Compare Text makes every string comparison in this form case-insensitive. The form reads
' the shared printer settings prnPrinter, prnLarguraPapel and prnFonte into radio buttons on Load.
' The radio handler shows or hides pnlPrint. btnSalvar_Click writes the chosen values back into
' those settings before calling Write_configTXT. Gravar_ecuConfig separately rebuilds ecu.config
' through a temporary file, deleting the original and renaming the copy.
Option Compare Text

Imports System.IO
Imports System.Text.RegularExpressions

Public Class frmConfigPrint

    Private Sub rbFiscal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFiscal.Click, rbNormal.Click
        ' Desabilita demais radio buttons
        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        ' The reset runs only when the clicked button is not already checked. It then clears every
        ' RadioButton in the same parent container before checking the sender, so one button stays
        ' checked per container.
        If rb.Checked = False Then
            For Each c As Control In rb.Parent.Controls
                If TypeOf c Is RadioButton Then
                    DirectCast(c, RadioButton).Checked = False
                End If
            Next
            ' Hab. o control que dispara o click
            DirectCast(rb, RadioButton).Checked = True
        End If
        ' Because of Option Compare Text, this name test ignores case.
        If rb.Name = "rbFiscal" Then
            pnlPrint.Visible = True
            pnlPrint.Enabled = True
        ElseIf rb.Name = "rbNormal" Then
            pnlPrint.Visible = False
        End If
    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        ' Each setting starts from its default and is overridden only by a checked button. For
        ' example, with rb56 checked, width becomes 56, and with neither rb70 nor rb56 checked it
        ' stays 80.
        prnPrinter = "Normal" : If rbFiscal.Checked Then prnPrinter = "Fiscal"

        prnLarguraPapel = 80 : If rb70.Checked Then prnLarguraPapel = 70 Else If rb56.Checked Then prnLarguraPapel = 56

        prnFonte = 6 : If rb7.Checked Then prnFonte = 7 Else If rb8.Checked Then prnFonte = 8
        Write_configTXT()
    End Sub

    Private Sub btnSalvar_Click_OLD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not Gravar_ecuConfig() Then
            ' Erro de gravação.. 
        Else
            MsgBox("Configuração da impressora gravada com sucesso!", MsgBoxStyle.Information, "Gravação OK...")
        End If
    End Sub
    Function Gravar_ecuConfig() As Boolean
        ' Both paths sit in the startup folder, because RenameFile later takes only the bare name
        ' "ecu.config" and keeps the directory of the temporary file.
        Dim cfgFileName As String = Application.StartupPath & "\ecu.config"
        Dim cfgFileTempName As String = Application.StartupPath & "\ecuConfig.temp"
        Dim ecuFileInfo As New FileInfo(cfgFileName)
        If Not ecuFileInfo.Exists Then
            MsgBox("Arquivo de configuração (ecu.config) ausente ou danificado...", MsgBoxStyle.Information, "Erro...")
            Return False
        End If
        Dim ecuCfgFile As New StreamReader(cfgFileName, System.Text.Encoding.Default, False) 'Abre arquivo de dados.
        Dim ecuConfigOW As New FileStream(cfgFileTempName, FileMode.Create, FileAccess.Write) 'Cria arqu temporário.
        Dim streamOw As New StreamWriter(ecuConfigOW)
        Dim rd As String = String.Empty
        Try ' Lê 1a. linha do arq. config...
            rd = ecuCfgFile.ReadLine()
            ' An empty file returns here, but the Finally block still closes both streams.
            If rd Is Nothing Then Return False
            ' Executa loop para tratar linha a linha até o fim do arqConfig
            Do
                ' Only lines whose key matches one of the three cases below are written to the
                ' temporary file, rebuilt from the current radio buttons.
                If rd.StartsWith("#") Then
                    ' Pula (ignora) linha de comentário
                ElseIf rd.Length = 0 Then
                    ' Pula linha em branco
                Else
                    Dim rg As Match, pm As String
                    ' The greedy match ends at the last whitespace followed by "=". For
                    ' "Impressora = Fiscal", pm is "Impressora =", and a line with no " =" yields
                    ' an empty string.
                    rg = Regex.Match(rd, ".*\s[=]") 'regex = "qualquer um(char) antes de um whiteSpace" e "="
                    pm = rg.ToString
                    If pm <> String.Empty Then
                        ' Under Option Compare Text, "impressora =" also hits the first case.
                        Select Case pm
                            Case "Impressora ="
                                If rbNormal.Checked = True Then rd = "Impressora = Normal" Else rd = "Impressora = Fiscal"
                                streamOw.WriteLine(rd)
                            Case "Largura do papel ="
                                If rb56.Checked = True Then rd = "Largura do papel = 56" Else If rb70.Checked = True Then rd = "Largura do papel = 70" Else rd = "Largura do papel = 80"
                                streamOw.WriteLine(rd)
                            Case "Tamanho da fonte ="
                                If rb7.Checked = True Then rd = "Tamanho da fonte = 7" Else If rb8.Checked = True Then rd = "Tamanho da fonte = 8" Else rd = "Tamanho da fonte = 6"
                                streamOw.WriteLine(rd)
                        End Select
                    End If
                End If
                rd = ecuCfgFile.ReadLine()
            Loop While Not rd Is Nothing
        Catch ex As Exception
            MsgBox("Erro ao gravar arquivo de configuração. OverWrite..." & ex.Message)
            Return False
        Finally
            ' The streams are closed before the file operations below, which need ecu.config and
            ' the temporary file released.
            ecuCfgFile.Close()
            streamOw.Close() ' Fecha arquivo temp.
            ecuCfgFile.Dispose() ' Libera memória do objeto (arquivo origin.) STreamReader.
            streamOw.Dispose() ' Libera memória do objeto STreamWriter.
        End Try
        Try
            ' If the rename fails after the delete succeeds, False is returned with the new
            ' content left only in ecuConfig.temp.
            My.Computer.FileSystem.DeleteFile(cfgFileName)
            My.Computer.FileSystem.RenameFile(cfgFileTempName, "ecu.config")
        Catch ex As Exception
            MsgBox("Erro ao gravar arquivo de configuração." & Chr(13) & Chr(10) & "Delete - Rename file ecu.config." & ex.Message, MsgBoxStyle.Information, "Erro...")
            Return False
        End Try
        Return True
    End Function

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Close()
    End Sub

    Private Sub frmConfigPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub frmConfigPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If prnPrinter = "Fiscal" Then ' Hab. config. de papel e fonte...
            pnlPrint.Enabled = True
            ' With a fiscal printer, rbNormal is disabled, so this form cannot switch back to
            ' Normal.
            rbFiscal.Checked = True : rbNormal.Enabled = False
            If prnLarguraPapel = 56 Then
                rb56.Checked = True : rb70.Checked = False : rb80.Checked = False
            ElseIf prnLarguraPapel = 70 Then
                rb56.Checked = False : rb70.Checked = True : rb80.Checked = False
            Else
                ' Any width other than 56 or 70, such as 60, is normalised to 80 so a later save
                ' sees a listed value.
                prnLarguraPapel = 80
                rb56.Checked = False : rb70.Checked = False : rb80.Checked = True
            End If
            If prnFonte = 7 Then
                rb7.Checked = True : rb6.Checked = False : rb8.Checked = False
            ElseIf prnFonte = 8 Then
                rb8.Checked = True : rb7.Checked = False : rb6.Checked = False
            Else
                ' Fonts other than 7 or 8 fall back to 6 in the same way.
                prnFonte = 6
                rb6.Checked = True : rb7.Checked = False : rb8.Checked = False
            End If
        Else '  Desbilita painel de config. de papel e fonte...
            ' Any value that is not "Fiscal", in any case, is stored as "Normal".
            prnPrinter = "Normal"
            ' Here the panel is disabled but stays visible until rbFiscal_Click enables it.
            pnlPrint.Enabled = False
            rbFiscal.Checked = False : rbNormal.Enabled = True
        End If

    End Sub
End Class
