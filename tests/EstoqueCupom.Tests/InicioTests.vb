<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<Collection("Programa")>
Public Class InicioTests

    <Fact>
    Public Sub Inicio_AbreBancoDoEsquemaEPreencheItens()
        IniciarPrograma()
        Dim principal = Global.EstoqueCupom.My.MyProject.Forms.frm_Main2
        Assert.Empty(Mensagens)
        Assert.True(principal.pnlMain.Enabled)
        ' FbConnectionStringBuilder parses the shared connection string. Only the file name of its
        ' Database is compared, so the folder may differ from machine to machine.
        Assert.Equal("estoque.fdb", Path.GetFileName(New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder(myConexaoF.ConnectionString).Database))
        Assert.NotEmpty(dSetItem.Tables)
        Assert.Empty(dSetItem.Tables(0).Rows)
    End Sub

End Class
