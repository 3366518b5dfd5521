''' <summary>
''' The trial gate Verificar_PermitirOperacao and the counter it keeps in tecuth.dll.
''' </summary>
<Collection("Programa")>
Public Class LicencaTests

    ''' <summary>
    ''' The counter file in the user's ApplicationData folder, the one the gate reads, so these
    ''' tests change the counter of the account running them.
    ''' </summary>
    Private Shared ReadOnly arqTecuth As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "tecuth.dll")

    ''' <summary>Writes the trial counter (line 2 of tecuth.dll) as the program keeps it.</summary>
    Private Shared Sub GravarContadorLicenca(ByVal linha2 As String)
        ' Replaces the second line and writes all lines back in the Encoding.Default they were
        ' read with. The file must already have at least two lines.
        Dim linhas() As String = File.ReadAllLines(arqTecuth, System.Text.Encoding.Default)
        linhas(1) = linha2
        File.WriteAllLines(arqTecuth, linhas, System.Text.Encoding.Default)
    End Sub

    Private Shared Function LerContadorLicenca() As String
        Return DescriptografarNumero(File.ReadAllLines(arqTecuth, System.Text.Encoding.Default)(1))
    End Function

    <Fact>
    Public Sub Gate_PermiteDentroDoTesteERecusaDepois()
        IniciarPrograma()
        Assert.False(serialValido)
        ' At 199 the gate lets the operation through and counts up to 200. A second call at 200 is
        ' refused with the warning.
        GravarContadorLicenca(CriptografarNumero("199"))
        Assert.True(Verificar_PermitirOperacao(enumTypeOperacao.op_en_cupom))
        Assert.Equal("200", LerContadorLicenca())
        Assert.Empty(Mensagens)

        Assert.False(Verificar_PermitirOperacao(enumTypeOperacao.op_en_cupom))
        Assert.Contains("Aviso...: " & MsgCorrompido, Mensagens)
    End Sub

    <Fact>
    Public Sub Gate_ContadorIlegivelRecusa()
        IniciarPrograma()
        ' A line that is not CriptografarNumero output is refused the same way.
        GravarContadorLicenca("xxxxxx")
        Assert.False(Verificar_PermitirOperacao(enumTypeOperacao.op_en_cupom))
        Assert.Contains("Aviso...: " & MsgCorrompido, Mensagens)
    End Sub

    <Fact>
    Public Sub Cupom_SalvarItemPassaPeloGate()
        IniciarPrograma()
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstNovoCupomS.PerformClick()
        Dim cupom As frmCupom = Application.OpenForms.OfType(Of frmCupom)().First()
        ' The handler is called directly through reflection, with the button as sender.
        Dim salvarItem As Reflection.MethodInfo = GetType(frmCupom).GetMethod("btnSalvar_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        GravarContadorLicenca(CriptografarNumero("200"))
        salvarItem.Invoke(cupom, {cupom.btnSalvar, EventArgs.Empty})
        ' At 200 there is exactly one message, the gate's warning, and no line reaches
        ' dSet_CupomInput.
        Assert.Equal({"Aviso...: " & MsgCorrompido}, Mensagens)
        Assert.Equal(0, dSet_CupomInput.Tables(0).Rows.Count)

        Mensagens.Clear()
        GravarContadorLicenca(CriptografarNumero("10"))
        salvarItem.Invoke(cupom, {cupom.btnSalvar, EventArgs.Empty})
        ' At 10 the gate passes and counts up to 11. The save then goes on to the item checks,
        ' which reject the empty total.
        Assert.Equal("11", LerContadorLicenca())
        Assert.DoesNotContain("Aviso...: " & MsgCorrompido, Mensagens)
        Assert.Contains("Erro...: Total do item inválido. Corrija por favor.", Mensagens)
        cupom.Close()
    End Sub

End Class
