Imports System.Reflection

''' <summary>
''' Administration jobs of the main window (company, backup, window placement).
''' </summary>
<Collection("Programa")>
Public Class AdministracaoTests

    ''' <summary>
    ''' The default instance that IniciarPrograma recreates and shows, so each test works on the
    ''' window its own start made.
    ''' </summary>
    Private Shared ReadOnly Property Principal As frm_Main2
        Get
            Return Global.EstoqueCupom.My.MyProject.Forms.frm_Main2
        End Get
    End Property

    ''' <summary>
    ''' Answers OK to the Copiar and Restaurar confirmations (Ambiente's watcher closes boxes, which
    ''' answers Cancel).
    ''' </summary>
    Private Shared Sub ConfirmarMsgBoxAdministracao(ByVal sender As Object, ByVal e As EventArgs)
        ' The open forms are copied to a list before the loop, so closing a box cannot change the
        ' collection being walked. Setting DialogResult on the modal box closes it with OK.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Only the two backup confirmations are answered here, matched by Mono's box class and
            ' caption; all other boxes are left to Ambiente's watcher.
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso (f.Text = "Copiar banco de dados..." OrElse f.Text = "Recuperação da base de dados...") Then f.DialogResult = DialogResult.OK
        Next
    End Sub

    <Fact>
    Public Sub Proprietario_SalvoVoltaPorPreencherEmpresa()
        ' frmEmpresa opens modally, so the filling happens in AoAbrirModal on the form's thread.
        IniciarPrograma()
        AoAbrirModal = Sub(f)
                           Dim emp As frmEmpresa = DirectCast(f, frmEmpresa)
                           emp.txtEndEmpresa.Text = "Rua A, 10"
                           emp.txtInfEmpresa.Text = "(11) 5555-0000"
                           emp.txtCnpjEmpresa.Text = "12.345.678/0001-90"
                           emp.btnSalvar.PerformClick()
                           emp.Close()
                       End Sub
        Principal.mnuProprietario.PerformClick()
        ' Ambiente records each box as "caption: message".
        Assert.Contains("Cadastro...: Empresa cadastrada com sucesso!", Mensagens)

        ' The globals are blanked so the asserts below can only pass if PreencherEmpresa reads the
        ' values back from what was saved.
        strEndEmpresa = "" : strInfEmpresa = "" : strCnpjEmpresa = ""
        ' Reflection is used because PreencherEmpresa is private.
        GetType(frm_Main2).GetMethod("PreencherEmpresa", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Principal, Nothing)
        Assert.Equal("Rua A, 10", strEndEmpresa)
        Assert.Equal("(11) 5555-0000", strInfEmpresa)
        Assert.Equal("12.345.678/0001-90", strCnpjEmpresa)
    End Sub

    <Fact>
    Public Sub Copiar_FazCopiaDatadaNoBackup()
        IniciarPrograma()
        ' Removing the folder ensures the first copy of the day takes the plain name without a
        ' suffix.
        Dim pasta As String = Path.Combine(Application.StartupPath, "Backup")
        If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
        ' The Idle handler is attached only around the click and detached in Finally, so later
        ' tests' boxes go back to the watcher.
        AddHandler Application.Idle, AddressOf ConfirmarMsgBoxAdministracao
        Try
            Principal.tstBackup.PerformClick()
        Finally
            RemoveHandler Application.Idle, AddressOf ConfirmarMsgBoxAdministracao
        End Try
        Dim esperado As String = Path.Combine(pasta, "estoque_" & Format(Now.Date, "yyyy_MM_dd") & ".FDB")
        Assert.True(File.Exists(esperado), String.Join(" | ", Mensagens))
        ' The copy must be byte-for-byte the length of the live database.
        Assert.Equal(New FileInfo(Path.Combine(Application.StartupPath, "estoque.fdb")).Length, New FileInfo(esperado).Length)
    End Sub

    <Fact>
    Public Sub Copiar_DuasNoDiaListadasNoRestaurar()
        IniciarPrograma()
        Dim pasta As String = Path.Combine(Application.StartupPath, "Backup")
        If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
        Dim listadas As New List(Of String)
        ' Restaurar's file picker lists what its filter lets through; closing it cancels.
        AoAbrirModal = Sub(f)
                           ' The picker is expected to hold exactly one ListView, and its item
                           ' texts are the files the filter let through.
                           listadas.AddRange(f.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                           f.Close()
                       End Sub
        AddHandler Application.Idle, AddressOf ConfirmarMsgBoxAdministracao
        Try
            Principal.tstBackup.PerformClick()
            ' A second copy on the same day takes the "(2)" suffix.
            Principal.tstBackup.PerformClick()
            Principal.mnuRestaurarDados.Enabled = True ' as the start without estoque.fdb leaves it
            Principal.mnuRestaurarDados.PerformClick()
        Finally
            RemoveHandler Application.Idle, AddressOf ConfirmarMsgBoxAdministracao
        End Try
        Dim nome As String = "estoque_" & Format(Now.Date, "yyyy_MM_dd")
        Assert.True(File.Exists(Path.Combine(pasta, nome & "(2).FDB")), String.Join(" | ", Mensagens))
        ' Ordinal order puts "(" before ".", so the "(2).FDB" name comes first.
        Assert.Equal({nome & "(2).FDB", nome & ".FDB"}, listadas.OrderBy(Function(n) n, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub Janela_PosicaoGravadaVoltaNoInicio()
        IniciarPrograma()
        Principal.Location = New Point(33, 44)
        Principal.Size = New Size(800, 600)
        ' OnResizeEnd is invoked directly to store the position. The window is then moved, and
        ' rerunning Load must bring back 33,44 and 800x600.
        GetType(Form).GetMethod("OnResizeEnd", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Principal, {EventArgs.Empty})
        Principal.Location = New Point(0, 0)
        Principal.Size = New Size(700, 500)
        GetType(frm_Main2).GetMethod("frm_Main_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Principal, {Principal, EventArgs.Empty})
        Assert.Equal(New Point(33, 44), Principal.Location)
        Assert.Equal(New Size(800, 600), Principal.Size)
    End Sub

End Class
