Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Items, units, suppliers and inventory (issue 7), driven through the forms' own handlers on a
''' fresh database.
''' </summary>
<Collection("Programa")>
Public Class ItensEstoqueTests

    Private Shared Function ItensSql(ByVal sql As String) As Object
        Dim cmd As New FbCommand(sql, myConexaoF)
        Try
            myConexaoF.Open()
            Return cmd.ExecuteScalar()
        Finally
            myConexaoF.Close()
        End Try
    End Function

    Private Shared Sub ItensHandler(ByVal f As Form, ByVal nome As String, ByVal e As EventArgs)
        f.GetType().GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f, e})
    End Sub

    <Fact>
    Public Sub Item_NovoSalvoEditado_MantemUnidade()
        IniciarPrograma()
        ItensSql("INSERT INTO Unidade (CodUnidade, NomeUnidade) VALUES ('KG', 'Quilo(s)')")
        ItensSql("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, EstoqueAtual) VALUES ('900', 'Zebra', 1, 1, 0)")
        PreencherDsetItem()
        Dim f = Global.EstoqueCupom.My.MyProject.Forms.frmItemEstoque
        f.Show()
        f.btnNovoItem.PerformClick()
        f.txtCodItemEditar.Text = "100" : f.txtNomeItemEditar.Text = "Arroz" : f.txtVUsaida.Text = "10,00"
        f.cmbUnidade.SelectedIndex = f.cmbUnidade.Items.IndexOf("Quilo(s)")
        f.btnSalvarItem.PerformClick()
        Assert.Contains("Item Salvo...: Item gravado com sucesso!", Mensagens)

        ' Picked from the name list, which must now hold the new item at its row.
        f.btnConsultar.PerformClick()
        f.cmbNomeItemLocal.SelectedIndex = f.cmbNomeItemLocal.Items.IndexOf("Arroz")
        Assert.Equal("100", f.txtCodItemEditar.Text)
        f.btnEditar.PerformClick()
        f.txtNomeItemEditar.Text = "Arroz Tipo 1"
        f.btnSalvarItem.PerformClick()
        Assert.Equal("Arroz Tipo 1", ItensSql("SELECT NomeItem FROM Item WHERE CodItem = '100'"))
        Assert.Equal(2, ItensSql("SELECT IdUnidade FROM Item WHERE CodItem = '100'"))
        f.Close()
    End Sub

End Class
