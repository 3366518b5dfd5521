Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Public Class frmSenhaListar

    Private Sub frmSenhaListar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing first stops a reload from adding a second "senhas" table, since the loop below
        ' reads only Tables(0).
        If dSetSenha.Tables.Count > 0 Then dSetSenha.Tables.Clear()
        Try
            myConexaoF.Open()
            Dim strSql As String = String.Empty
            strSql = "SELECT * FROM acesso"
            Dim mySQL As New FbCommand(strSql, myConexaoF)
            objAdaptadorF.SelectCommand = mySQL
            objAdaptadorF.Fill(dSetSenha, "senhas")

        Catch ex As Exception
            MsgBox("Erro ao ler Banco de dados. O sistema retornou -frmListarSenha-: " & vbNewLine & ex.Message, vbCritical + vbOKOnly, "ERRO...")
            ' On a read error the grid stays unbound and the decoding loop is skipped, but the
            ' Finally block still closes the connection.
            Exit Sub
        Finally
            myConexaoF.Close()
        End Try

        ' The grid binds to this separate table, so it shows the decoded values and never the raw
        ' stored strings.
        Dim tDeslocaSenha As New DataSet() '<===  Para o 'DESLOCAMENTO' DAS SENHAS
        Dim tableSenha As New DataTable("tableSenha")
        Dim col01 As DataColumn = tableSenha.Columns.Add("nomeSenha", Type.GetType("System.String"))
        Dim col02 As DataColumn = tableSenha.Columns.Add("senhaSenha", Type.GetType("System.String"))
        Dim col03 As DataColumn = tableSenha.Columns.Add("nivelSenha", Type.GetType("System.String"))
        tDeslocaSenha.Tables.Add(tableSenha)

        ' Index a always points at the row added in this same pass, because tableSenha starts
        ' empty and gains exactly one row per source row.
        For a As Integer = 0 To dSetSenha.Tables(0).Rows.Count - 1 'pq não do tipo 'For Each'??? - antigo
            ' DescriptarSenha returns nothing; it resets and fills the shared fields nomeSenha,
            ' senhaSenha and nivelSenha, which are read right after the call.
            Call DescriptarSenha(dSetSenha.Tables(0).Rows(a).Item(1).ToString)
            '- inserindo as linhas e varrendo as colunas - no mesmo DataSet???
            Dim dRow As DataRow = tableSenha.NewRow()
            ' The row has to be added before Rows(a) can reach it.
            tableSenha.Rows.Add(dRow)
            tDeslocaSenha.Tables(0).Rows(a).Item(0) = nomeSenha
            tDeslocaSenha.Tables(0).Rows(a).Item(1) = senhaSenha
            '--Acrescentando a coluna Nível do Usuário, com  a descrição do nível do usuário.----
            tDeslocaSenha.Tables(0).Rows(a).Item(2) = nivelSenha
            Dim nivelUsuario As String = "Nível inválido"
            Dim vNivelUsuario As Integer = -1
            ' Empty or non-numeric level text becomes -1 and keeps "Nível inválido". For example,
            ' "3" maps to arrNivel(3), while "12" falls outside 0 to 9 and stays invalid.
            If Not Integer.TryParse(nivelSenha, vNivelUsuario) Then vNivelUsuario = -1
            If vNivelUsuario >= 0 And vNivelUsuario <= 9 Then nivelUsuario = arrNivel(vNivelUsuario)
            ' This replaces the raw level written above with its description.
            tDeslocaSenha.Tables(0).Rows(a).Item(2) = nivelUsuario
        Next

        dgvSenha.DataSource = tDeslocaSenha.Tables(0)
        Call Configurar_dgvSenha()

    End Sub

    ''' <summary>
    ''' Decodes one stored value and splits it on spaces: name before the first space, password
    ''' before the second, level after it. For example, "ana x9 2" gives "ana", "x9" and "2". Text
    ''' after a third space is dropped, and two spaces in a row leave a field empty.
    ''' </summary>
    Private Sub DescriptarSenha(senhaX As String)
        nomeSenha = String.Empty
        senhaSenha = String.Empty
        nivelSenha = String.Empty
        Dim blocoSenha As Integer '<=== Conta o bloco das 3 informações contidas dentro das senhas

        Dim strSenhaDescript As String = String.Empty '<=== Variavel string que irá segurar a senha descriptografada
        strSenhaDescript = DescriptografarString(senhaX)
        ' An empty decoded string leaves all three fields empty.
        If strSenhaDescript = String.Empty Then
            '--Nada faz - senha vazia---
        Else
            Dim pART As Char()
            Dim intFrase As String = strSenhaDescript
            pART = intFrase.ToCharArray()
            blocoSenha = 0
            For Each cART As Char In pART
                If cART = Space(1) Then
                    blocoSenha = blocoSenha + 1 'se o caracter possuir um vazio, incrementa o bloco - separador das 3 informações
                Else
                    Select Case blocoSenha
                        Case Is = 0
                            nomeSenha = nomeSenha & cART
                        Case Is = 1
                            senhaSenha = senhaSenha & cART
                        Case Is = 2
                            nivelSenha = nivelSenha & cART
                    End Select
                End If

            Next
        End If
    End Sub

    Public Sub Configurar_dgvSenha()
        ' The method expects the three columns of tableSenha, so it runs only after binding and
        ' only when there are rows.
        If dgvSenha.Rows.Count > 0 Then
            With dgvSenha
                .RowHeadersVisible = False
            End With

            With dgvSenha.Columns(0)
                .HeaderText = "Usuário"
                ' Widths are fractions of the grid width, totalling 95%. For example, a 400-pixel
                ' grid gives columns of 140, 140 and 100.
                .Width = Convert.ToInt32(0.35 * dgvSenha.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With dgvSenha.Columns(1)
                .HeaderText = "Senha"
                .Width = Convert.ToInt32(0.35 * dgvSenha.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            With dgvSenha.Columns(2)
                .HeaderText = "Nível do usuário"
                .Width = Convert.ToInt32(0.25 * dgvSenha.Width)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
        End If
    End Sub

End Class
