<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main2))
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuCadastrar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProprietario = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOrigem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNomeComputador = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSenhas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSenha = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuListar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItens = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemEditar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemIncluir = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUnidade = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFornecedor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObterSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEntrarSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSerialAtual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBanco = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopiarDados = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRestaurarDados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRede = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAjuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTutorial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLicenca = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContato = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSobre = New System.Windows.Forms.ToolStripMenuItem()
        Me.tstMain = New System.Windows.Forms.ToolStrip()
        Me.tstInventario = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstRelatorios = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstListagem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstVendas = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstBackup = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSegurança = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSair = New System.Windows.Forms.ToolStripButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPadrao = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picItemX = New System.Windows.Forms.PictureBox()
        Me.picGerenciarX = New System.Windows.Forms.PictureBox()
        Me.picSaidaX = New System.Windows.Forms.PictureBox()
        Me.picEntradaX = New System.Windows.Forms.PictureBox()
        Me.picItem = New System.Windows.Forms.PictureBox()
        Me.picGerenciar = New System.Windows.Forms.PictureBox()
        Me.picEntrada = New System.Windows.Forms.PictureBox()
        Me.picSaida = New System.Windows.Forms.PictureBox()
        Me.tstEstoque = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstGerenciar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstRelatorio = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstItem = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstItens = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstListagens = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstCupomSaida = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstNovoCupomS = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstAbrirCupomS = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.tstCupom = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstNovoCupomE = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstAbrirCupomE = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNomeEmpresa = New System.Windows.Forms.Label()
        Me.mnuMain.SuspendLayout()
        Me.tstMain.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.picItemX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGerenciarX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSaidaX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEntradaX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGerenciar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEntrada, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSaida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tstEstoque.SuspendLayout()
        Me.tstItem.SuspendLayout()
        Me.tstCupomSaida.SuspendLayout()
        Me.tstCupom.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.Gainsboro
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastrar, Me.mnuSenhas, Me.mnuItens, Me.mnuSerial, Me.mnuBanco, Me.mnuRede, Me.mnuAjuda})
        Me.mnuMain.Location = New System.Drawing.Point(5, 5)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(719, 24)
        Me.mnuMain.TabIndex = 9
        Me.mnuMain.Text = "mnuMain"
        '
        'mnuCadastrar
        '
        Me.mnuCadastrar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProprietario, Me.ToolStripMenuItem1, Me.mnuOrigem, Me.ToolStripSeparator2, Me.mnuNomeComputador, Me.ToolStripSeparator12})
        Me.mnuCadastrar.Name = "mnuCadastrar"
        Me.mnuCadastrar.Size = New System.Drawing.Size(69, 20)
        Me.mnuCadastrar.Text = "&Cadastrar"
        '
        'mnuProprietario
        '
        Me.mnuProprietario.Name = "mnuProprietario"
        Me.mnuProprietario.Size = New System.Drawing.Size(213, 22)
        Me.mnuProprietario.Text = "&Proprietário do aplicativo"
        Me.mnuProprietario.ToolTipText = "Usuário ou Proprietário do programa."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(210, 6)
        '
        'mnuOrigem
        '
        Me.mnuOrigem.Name = "mnuOrigem"
        Me.mnuOrigem.Size = New System.Drawing.Size(213, 22)
        Me.mnuOrigem.Text = "&Origem do Movimento"
        Me.mnuOrigem.ToolTipText = "Origem do movimento de Entrada/Saída"
        Me.mnuOrigem.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(210, 6)
        '
        'mnuNomeComputador
        '
        Me.mnuNomeComputador.Name = "mnuNomeComputador"
        Me.mnuNomeComputador.Size = New System.Drawing.Size(213, 22)
        Me.mnuNomeComputador.Text = "Computador Server/Client"
        Me.mnuNomeComputador.ToolTipText = "Cadastrar nomes dos computadores clientes da rede antes de usá-los. "
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(210, 6)
        '
        'mnuSenhas
        '
        Me.mnuSenhas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSenha, Me.ToolStripSeparator25, Me.mnuListar, Me.ToolStripSeparator26})
        Me.mnuSenhas.Name = "mnuSenhas"
        Me.mnuSenhas.Size = New System.Drawing.Size(56, 20)
        Me.mnuSenhas.Text = "&Senhas"
        '
        'mnuSenha
        '
        Me.mnuSenha.Name = "mnuSenha"
        Me.mnuSenha.Size = New System.Drawing.Size(145, 22)
        Me.mnuSenha.Text = "&Incluir/alterar"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(142, 6)
        '
        'mnuListar
        '
        Me.mnuListar.Name = "mnuListar"
        Me.mnuListar.Size = New System.Drawing.Size(145, 22)
        Me.mnuListar.Text = "&Listar senhas"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(142, 6)
        '
        'mnuItens
        '
        Me.mnuItens.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuItemEditar, Me.ToolStripSeparator16, Me.mnuItemIncluir, Me.ToolStripSeparator17, Me.mnuUnidade, Me.ToolStripSeparator10, Me.mnuFornecedor})
        Me.mnuItens.Name = "mnuItens"
        Me.mnuItens.Size = New System.Drawing.Size(106, 20)
        Me.mnuItens.Text = "Itens &do estoque"
        '
        'mnuItemEditar
        '
        Me.mnuItemEditar.Name = "mnuItemEditar"
        Me.mnuItemEditar.Size = New System.Drawing.Size(170, 22)
        Me.mnuItemEditar.Text = "Editar, Consultar..."
        Me.mnuItemEditar.ToolTipText = "Incluir e alterar itens no cadastro."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(167, 6)
        '
        'mnuItemIncluir
        '
        Me.mnuItemIncluir.Name = "mnuItemIncluir"
        Me.mnuItemIncluir.Size = New System.Drawing.Size(170, 22)
        Me.mnuItemIncluir.Text = "Incluir Itens"
        Me.mnuItemIncluir.ToolTipText = "Apenas inclusão de itens no cadastro."
        Me.mnuItemIncluir.Visible = False
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(167, 6)
        '
        'mnuUnidade
        '
        Me.mnuUnidade.Name = "mnuUnidade"
        Me.mnuUnidade.Size = New System.Drawing.Size(170, 22)
        Me.mnuUnidade.Text = "Unidade"
        Me.mnuUnidade.ToolTipText = "Incluir/alterar unidades."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(167, 6)
        '
        'mnuFornecedor
        '
        Me.mnuFornecedor.Name = "mnuFornecedor"
        Me.mnuFornecedor.Size = New System.Drawing.Size(170, 22)
        Me.mnuFornecedor.Text = "Fornecedor"
        Me.mnuFornecedor.ToolTipText = "Incluir/alterar fornecedores."
        '
        'mnuSerial
        '
        Me.mnuSerial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObterSerial, Me.ToolStripMenuItem2, Me.mnuEntrarSerial, Me.ToolStripMenuItem3, Me.mnuSerialAtual})
        Me.mnuSerial.Name = "mnuSerial"
        Me.mnuSerial.Size = New System.Drawing.Size(47, 20)
        Me.mnuSerial.Text = "S&erial"
        '
        'mnuObterSerial
        '
        Me.mnuObterSerial.Name = "mnuObterSerial"
        Me.mnuObterSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuObterSerial.Text = "&Obter Serial"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(159, 6)
        '
        'mnuEntrarSerial
        '
        Me.mnuEntrarSerial.Name = "mnuEntrarSerial"
        Me.mnuEntrarSerial.Size = New System.Drawing.Size(162, 22)
        Me.mnuEntrarSerial.Text = "&Entrada do Serial"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(159, 6)
        '
        'mnuSerialAtual
        '
        Me.mnuSerialAtual.Name = "mnuSerialAtual"
        Me.mnuSerialAtual.Size = New System.Drawing.Size(162, 22)
        Me.mnuSerialAtual.Text = "&Serial Atual"
        '
        'mnuBanco
        '
        Me.mnuBanco.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopiarDados, Me.ToolStripMenuItem4, Me.mnuRestaurarDados})
        Me.mnuBanco.Name = "mnuBanco"
        Me.mnuBanco.Size = New System.Drawing.Size(104, 20)
        Me.mnuBanco.Text = "&Banco de Dados"
        '
        'mnuCopiarDados
        '
        Me.mnuCopiarDados.Name = "mnuCopiarDados"
        Me.mnuCopiarDados.Size = New System.Drawing.Size(211, 22)
        Me.mnuCopiarDados.Text = "&Copiar Banco de Dados"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(208, 6)
        '
        'mnuRestaurarDados
        '
        Me.mnuRestaurarDados.Name = "mnuRestaurarDados"
        Me.mnuRestaurarDados.Size = New System.Drawing.Size(211, 22)
        Me.mnuRestaurarDados.Text = "&Restaurar Banco de Dados"
        '
        'mnuRede
        '
        Me.mnuRede.Name = "mnuRede"
        Me.mnuRede.Size = New System.Drawing.Size(88, 20)
        Me.mnuRede.Text = "&Uso em Rede"
        '
        'mnuAjuda
        '
        Me.mnuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTutorial, Me.ToolStripMenuItem5, Me.mnuLicenca, Me.ToolStripMenuItem6, Me.mnuContato, Me.ToolStripMenuItem7, Me.mnuSobre})
        Me.mnuAjuda.Name = "mnuAjuda"
        Me.mnuAjuda.Size = New System.Drawing.Size(50, 20)
        Me.mnuAjuda.Text = "&Ajuda"
        '
        'mnuTutorial
        '
        Me.mnuTutorial.Name = "mnuTutorial"
        Me.mnuTutorial.Size = New System.Drawing.Size(163, 22)
        Me.mnuTutorial.Text = "&Tutorial"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(160, 6)
        '
        'mnuLicenca
        '
        Me.mnuLicenca.Name = "mnuLicenca"
        Me.mnuLicenca.Size = New System.Drawing.Size(163, 22)
        Me.mnuLicenca.Text = "&Licença de uso"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(160, 6)
        '
        'mnuContato
        '
        Me.mnuContato.Name = "mnuContato"
        Me.mnuContato.Size = New System.Drawing.Size(163, 22)
        Me.mnuContato.Text = "&Contato, suporte"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(160, 6)
        '
        'mnuSobre
        '
        Me.mnuSobre.Name = "mnuSobre"
        Me.mnuSobre.Size = New System.Drawing.Size(163, 22)
        Me.mnuSobre.Text = "&Sobre"
        '
        'tstMain
        '
        Me.tstMain.BackColor = System.Drawing.Color.LightGray
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstInventario, Me.ToolStripSeparator1, Me.tstRelatorios, Me.ToolStripSeparator3, Me.tstListagem, Me.ToolStripSeparator9, Me.tstVendas, Me.ToolStripSeparator4, Me.ToolStripSeparator11, Me.tstBackup, Me.ToolStripSeparator5, Me.tstSegurança, Me.ToolStripSeparator6, Me.tstSair})
        Me.tstMain.Location = New System.Drawing.Point(5, 29)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.Size = New System.Drawing.Size(719, 38)
        Me.tstMain.TabIndex = 10
        Me.tstMain.Text = "ToolStrip1"
        '
        'tstInventario
        '
        Me.tstInventario.Image = CType(resources.GetObject("tstInventario.Image"), System.Drawing.Image)
        Me.tstInventario.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstInventario.Name = "tstInventario"
        Me.tstInventario.Size = New System.Drawing.Size(64, 35)
        Me.tstInventario.Text = "Inventário"
        Me.tstInventario.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstInventario.ToolTipText = "Criar ou editar o inventário."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'tstRelatorios
        '
        Me.tstRelatorios.Image = CType(resources.GetObject("tstRelatorios.Image"), System.Drawing.Image)
        Me.tstRelatorios.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstRelatorios.Name = "tstRelatorios"
        Me.tstRelatorios.Size = New System.Drawing.Size(63, 35)
        Me.tstRelatorios.Text = "Relatórios"
        Me.tstRelatorios.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstRelatorios.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstRelatorios.ToolTipText = "Relatórios gerenciais diversos."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        '
        'tstListagem
        '
        Me.tstListagem.Image = CType(resources.GetObject("tstListagem.Image"), System.Drawing.Image)
        Me.tstListagem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstListagem.Name = "tstListagem"
        Me.tstListagem.Size = New System.Drawing.Size(60, 35)
        Me.tstListagem.Text = "Listagens"
        Me.tstListagem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstListagem.ToolTipText = "  Listagens de Itens, Fornecedores, Unidades..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 38)
        '
        'tstVendas
        '
        Me.tstVendas.Image = CType(resources.GetObject("tstVendas.Image"), System.Drawing.Image)
        Me.tstVendas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstVendas.Name = "tstVendas"
        Me.tstVendas.Size = New System.Drawing.Size(55, 35)
        Me.tstVendas.Text = " Vendas "
        Me.tstVendas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstVendas.ToolTipText = "Vendas ou saídas do estoque por período."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 38)
        '
        'tstBackup
        '
        Me.tstBackup.Image = CType(resources.GetObject("tstBackup.Image"), System.Drawing.Image)
        Me.tstBackup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBackup.Name = "tstBackup"
        Me.tstBackup.Size = New System.Drawing.Size(56, 35)
        Me.tstBackup.Text = " Backup "
        Me.tstBackup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstBackup.ToolTipText = "Criar cópia de segurança do banco de dados."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 38)
        '
        'tstSegurança
        '
        Me.tstSegurança.Image = CType(resources.GetObject("tstSegurança.Image"), System.Drawing.Image)
        Me.tstSegurança.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSegurança.Name = "tstSegurança"
        Me.tstSegurança.Size = New System.Drawing.Size(124, 35)
        Me.tstSegurança.Text = "Segurança dos Dados"
        Me.tstSegurança.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 38)
        '
        'tstSair
        '
        Me.tstSair.Image = CType(resources.GetObject("tstSair.Image"), System.Drawing.Image)
        Me.tstSair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSair.Name = "tstSair"
        Me.tstSair.Size = New System.Drawing.Size(48, 35)
        Me.tstSair.Text = "   &Sair   "
        Me.tstSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstSair.ToolTipText = "Encerra o programa."
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.DarkGray
        Me.pnlMain.Controls.Add(Me.Label3)
        Me.pnlMain.Controls.Add(Me.txtPadrao)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.picItemX)
        Me.pnlMain.Controls.Add(Me.picGerenciarX)
        Me.pnlMain.Controls.Add(Me.picSaidaX)
        Me.pnlMain.Controls.Add(Me.picEntradaX)
        Me.pnlMain.Controls.Add(Me.picItem)
        Me.pnlMain.Controls.Add(Me.picGerenciar)
        Me.pnlMain.Controls.Add(Me.picEntrada)
        Me.pnlMain.Controls.Add(Me.picSaida)
        Me.pnlMain.Controls.Add(Me.tstEstoque)
        Me.pnlMain.Controls.Add(Me.tstItem)
        Me.pnlMain.Controls.Add(Me.tstCupomSaida)
        Me.pnlMain.Controls.Add(Me.lblVersao)
        Me.pnlMain.Controls.Add(Me.tstCupom)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.lblNomeEmpresa)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(5, 67)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain.Size = New System.Drawing.Size(719, 376)
        Me.pnlMain.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(498, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(189, 13)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "Vendas com emissão de Cupom."
        '
        'txtPadrao
        '
        Me.txtPadrao.Location = New System.Drawing.Point(394, 12)
        Me.txtPadrao.Multiline = True
        Me.txtPadrao.Name = "txtPadrao"
        Me.txtPadrao.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPadrao.Size = New System.Drawing.Size(76, 20)
        Me.txtPadrao.TabIndex = 127
        Me.txtPadrao.Text = resources.GetString("txtPadrao.Text")
        Me.txtPadrao.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(472, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 13)
        Me.Label2.TabIndex = 126
        Me.Label2.Text = "Edição e gerenciamento do Estoque."
        '
        'picItemX
        '
        Me.picItemX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picItemX.Image = CType(resources.GetObject("picItemX.Image"), System.Drawing.Image)
        Me.picItemX.Location = New System.Drawing.Point(607, 175)
        Me.picItemX.Name = "picItemX"
        Me.picItemX.Size = New System.Drawing.Size(87, 83)
        Me.picItemX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picItemX.TabIndex = 125
        Me.picItemX.TabStop = False
        Me.picItemX.Visible = False
        '
        'picGerenciarX
        '
        Me.picGerenciarX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGerenciarX.Image = CType(resources.GetObject("picGerenciarX.Image"), System.Drawing.Image)
        Me.picGerenciarX.Location = New System.Drawing.Point(514, 175)
        Me.picGerenciarX.Name = "picGerenciarX"
        Me.picGerenciarX.Size = New System.Drawing.Size(87, 83)
        Me.picGerenciarX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picGerenciarX.TabIndex = 124
        Me.picGerenciarX.TabStop = False
        Me.picGerenciarX.Visible = False
        '
        'picSaidaX
        '
        Me.picSaidaX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSaidaX.Image = CType(resources.GetObject("picSaidaX.Image"), System.Drawing.Image)
        Me.picSaidaX.Location = New System.Drawing.Point(22, 136)
        Me.picSaidaX.Name = "picSaidaX"
        Me.picSaidaX.Size = New System.Drawing.Size(87, 83)
        Me.picSaidaX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSaidaX.TabIndex = 123
        Me.picSaidaX.TabStop = False
        Me.picSaidaX.Visible = False
        '
        'picEntradaX
        '
        Me.picEntradaX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEntradaX.Image = CType(resources.GetObject("picEntradaX.Image"), System.Drawing.Image)
        Me.picEntradaX.Location = New System.Drawing.Point(254, 175)
        Me.picEntradaX.Name = "picEntradaX"
        Me.picEntradaX.Size = New System.Drawing.Size(87, 83)
        Me.picEntradaX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEntradaX.TabIndex = 122
        Me.picEntradaX.TabStop = False
        Me.picEntradaX.Visible = False
        '
        'picItem
        '
        Me.picItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picItem.Image = CType(resources.GetObject("picItem.Image"), System.Drawing.Image)
        Me.picItem.Location = New System.Drawing.Point(551, 116)
        Me.picItem.Name = "picItem"
        Me.picItem.Size = New System.Drawing.Size(87, 83)
        Me.picItem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picItem.TabIndex = 121
        Me.picItem.TabStop = False
        '
        'picGerenciar
        '
        Me.picGerenciar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGerenciar.Image = CType(resources.GetObject("picGerenciar.Image"), System.Drawing.Image)
        Me.picGerenciar.Location = New System.Drawing.Point(394, 116)
        Me.picGerenciar.Name = "picGerenciar"
        Me.picGerenciar.Size = New System.Drawing.Size(87, 83)
        Me.picGerenciar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picGerenciar.TabIndex = 120
        Me.picGerenciar.TabStop = False
        '
        'picEntrada
        '
        Me.picEntrada.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEntrada.Image = CType(resources.GetObject("picEntrada.Image"), System.Drawing.Image)
        Me.picEntrada.Location = New System.Drawing.Point(237, 116)
        Me.picEntrada.Name = "picEntrada"
        Me.picEntrada.Size = New System.Drawing.Size(87, 83)
        Me.picEntrada.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEntrada.TabIndex = 119
        Me.picEntrada.TabStop = False
        '
        'picSaida
        '
        Me.picSaida.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSaida.Image = CType(resources.GetObject("picSaida.Image"), System.Drawing.Image)
        Me.picSaida.Location = New System.Drawing.Point(83, 116)
        Me.picSaida.Name = "picSaida"
        Me.picSaida.Size = New System.Drawing.Size(87, 83)
        Me.picSaida.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSaida.TabIndex = 118
        Me.picSaida.TabStop = False
        '
        'tstEstoque
        '
        Me.tstEstoque.BackColor = System.Drawing.Color.LightGray
        Me.tstEstoque.Dock = System.Windows.Forms.DockStyle.None
        Me.tstEstoque.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstEstoque.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator19, Me.tstGerenciar, Me.ToolStripSeparator20, Me.tstRelatorio, Me.ToolStripSeparator21})
        Me.tstEstoque.Location = New System.Drawing.Point(351, 235)
        Me.tstEstoque.Name = "tstEstoque"
        Me.tstEstoque.Size = New System.Drawing.Size(154, 54)
        Me.tstEstoque.TabIndex = 116
        Me.tstEstoque.Text = "ToolStrip1"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 54)
        '
        'tstGerenciar
        '
        Me.tstGerenciar.Image = CType(resources.GetObject("tstGerenciar.Image"), System.Drawing.Image)
        Me.tstGerenciar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstGerenciar.Name = "tstGerenciar"
        Me.tstGerenciar.Size = New System.Drawing.Size(61, 51)
        Me.tstGerenciar.Text = "Gerenciar"
        Me.tstGerenciar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstGerenciar.ToolTipText = "Gerenciamento do estoque."
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 54)
        '
        'tstRelatorio
        '
        Me.tstRelatorio.Image = CType(resources.GetObject("tstRelatorio.Image"), System.Drawing.Image)
        Me.tstRelatorio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstRelatorio.Name = "tstRelatorio"
        Me.tstRelatorio.Size = New System.Drawing.Size(63, 51)
        Me.tstRelatorio.Text = "Relatórios"
        Me.tstRelatorio.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstRelatorio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstRelatorio.ToolTipText = "Relatórios diversos."
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 54)
        '
        'tstItem
        '
        Me.tstItem.BackColor = System.Drawing.Color.LightGray
        Me.tstItem.Dock = System.Windows.Forms.DockStyle.None
        Me.tstItem.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator22, Me.tstItens, Me.ToolStripSeparator23, Me.tstListagens, Me.ToolStripSeparator24})
        Me.tstItem.Location = New System.Drawing.Point(514, 289)
        Me.tstItem.Name = "tstItem"
        Me.tstItem.Size = New System.Drawing.Size(147, 54)
        Me.tstItem.TabIndex = 115
        Me.tstItem.Text = "ToolStrip1"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 54)
        '
        'tstItens
        '
        Me.tstItens.Image = CType(resources.GetObject("tstItens.Image"), System.Drawing.Image)
        Me.tstItens.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstItens.Name = "tstItens"
        Me.tstItens.Size = New System.Drawing.Size(57, 51)
        Me.tstItens.Text = "   Itens    "
        Me.tstItens.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstItens.ToolTipText = "Edição do cadastro de itens do estoque."
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 54)
        '
        'tstListagens
        '
        Me.tstListagens.Image = CType(resources.GetObject("tstListagens.Image"), System.Drawing.Image)
        Me.tstListagens.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstListagens.Name = "tstListagens"
        Me.tstListagens.Size = New System.Drawing.Size(60, 51)
        Me.tstListagens.Text = "Listagens"
        Me.tstListagens.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstListagens.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstListagens.ToolTipText = "Relatórios diversos."
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 54)
        '
        'tstCupomSaida
        '
        Me.tstCupomSaida.BackColor = System.Drawing.Color.LightGray
        Me.tstCupomSaida.Dock = System.Windows.Forms.DockStyle.None
        Me.tstCupomSaida.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstCupomSaida.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator14, Me.tstNovoCupomS, Me.ToolStripSeparator15, Me.tstAbrirCupomS, Me.ToolStripSeparator18})
        Me.tstCupomSaida.Location = New System.Drawing.Point(16, 235)
        Me.tstCupomSaida.Name = "tstCupomSaida"
        Me.tstCupomSaida.Size = New System.Drawing.Size(191, 54)
        Me.tstCupomSaida.TabIndex = 114
        Me.tstCupomSaida.Text = "ToolStrip1"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 54)
        '
        'tstNovoCupomS
        '
        Me.tstNovoCupomS.Image = CType(resources.GetObject("tstNovoCupomS.Image"), System.Drawing.Image)
        Me.tstNovoCupomS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstNovoCupomS.Name = "tstNovoCupomS"
        Me.tstNovoCupomS.Size = New System.Drawing.Size(83, 51)
        Me.tstNovoCupomS.Text = "&Novo Cupom"
        Me.tstNovoCupomS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstNovoCupomS.ToolTipText = "Iniciar um novo cupom."
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 54)
        '
        'tstAbrirCupomS
        '
        Me.tstAbrirCupomS.Image = CType(resources.GetObject("tstAbrirCupomS.Image"), System.Drawing.Image)
        Me.tstAbrirCupomS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstAbrirCupomS.Name = "tstAbrirCupomS"
        Me.tstAbrirCupomS.Size = New System.Drawing.Size(78, 51)
        Me.tstAbrirCupomS.Text = "Ab&rir cupom"
        Me.tstAbrirCupomS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstAbrirCupomS.ToolTipText = "Abrir um cupom existente."
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 54)
        '
        'lblVersao
        '
        Me.lblVersao.AutoSize = True
        Me.lblVersao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersao.ForeColor = System.Drawing.Color.White
        Me.lblVersao.Location = New System.Drawing.Point(631, 12)
        Me.lblVersao.Name = "lblVersao"
        Me.lblVersao.Size = New System.Drawing.Size(57, 13)
        Me.lblVersao.TabIndex = 113
        Me.lblVersao.Text = "v.2 1911"
        '
        'tstCupom
        '
        Me.tstCupom.BackColor = System.Drawing.Color.LightGray
        Me.tstCupom.Dock = System.Windows.Forms.DockStyle.None
        Me.tstCupom.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstCupom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator7, Me.tstNovoCupomE, Me.ToolStripSeparator8, Me.tstAbrirCupomE, Me.ToolStripSeparator13})
        Me.tstCupom.Location = New System.Drawing.Point(171, 289)
        Me.tstCupom.Name = "tstCupom"
        Me.tstCupom.Size = New System.Drawing.Size(222, 54)
        Me.tstCupom.TabIndex = 112
        Me.tstCupom.Text = "ToolStrip1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 54)
        '
        'tstNovoCupomE
        '
        Me.tstNovoCupomE.Image = CType(resources.GetObject("tstNovoCupomE.Image"), System.Drawing.Image)
        Me.tstNovoCupomE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstNovoCupomE.Name = "tstNovoCupomE"
        Me.tstNovoCupomE.Size = New System.Drawing.Size(83, 51)
        Me.tstNovoCupomE.Text = "&Novo Cupom"
        Me.tstNovoCupomE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstNovoCupomE.ToolTipText = "Iniciar um novo cupom."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 54)
        '
        'tstAbrirCupomE
        '
        Me.tstAbrirCupomE.Image = CType(resources.GetObject("tstAbrirCupomE.Image"), System.Drawing.Image)
        Me.tstAbrirCupomE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstAbrirCupomE.Name = "tstAbrirCupomE"
        Me.tstAbrirCupomE.Size = New System.Drawing.Size(78, 51)
        Me.tstAbrirCupomE.Text = "Ab&rir cupom"
        Me.tstAbrirCupomE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstAbrirCupomE.ToolTipText = "Abrir um cupom existente."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 54)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(564, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "SERVER "
        '
        'lblNomeEmpresa
        '
        Me.lblNomeEmpresa.AutoSize = True
        Me.lblNomeEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeEmpresa.ForeColor = System.Drawing.Color.Maroon
        Me.lblNomeEmpresa.Location = New System.Drawing.Point(56, 50)
        Me.lblNomeEmpresa.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNomeEmpresa.Name = "lblNomeEmpresa"
        Me.lblNomeEmpresa.Size = New System.Drawing.Size(163, 18)
        Me.lblNomeEmpresa.TabIndex = 106
        Me.lblNomeEmpresa.Text = "Nome da Empresa..."
        '
        'frm_Main2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(729, 448)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.tstMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.MaximizeBox = False
        Me.Name = "frm_Main2"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "EstoqueCupom  - controle do estoque com emissão de cupom..."
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picItemX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGerenciarX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSaidaX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEntradaX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGerenciar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEntrada, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSaida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tstEstoque.ResumeLayout(False)
        Me.tstEstoque.PerformLayout()
        Me.tstItem.ResumeLayout(False)
        Me.tstItem.PerformLayout()
        Me.tstCupomSaida.ResumeLayout(False)
        Me.tstCupomSaida.PerformLayout()
        Me.tstCupom.ResumeLayout(False)
        Me.tstCupom.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuCadastrar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItens As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemEditar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemIncluir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUnidade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFornecedor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObterSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEntrarSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSerialAtual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBanco As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopiarDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRestaurarDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRede As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAjuda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTutorial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLicenca As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContato As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSobre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tstInventario As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstRelatorios As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstVendas As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstListagem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstBackup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSegurança As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSair As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNomeEmpresa As System.Windows.Forms.Label
    Friend WithEvents tstCupom As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstNovoCupomE As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstAbrirCupomE As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblVersao As System.Windows.Forms.Label
    Friend WithEvents tstCupomSaida As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstNovoCupomS As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstAbrirCupomS As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstEstoque As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstGerenciar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstItem As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstListagens As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstRelatorio As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstItens As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents picItem As System.Windows.Forms.PictureBox
    Friend WithEvents picGerenciar As System.Windows.Forms.PictureBox
    Friend WithEvents picEntrada As System.Windows.Forms.PictureBox
    Friend WithEvents picSaida As System.Windows.Forms.PictureBox
    Friend WithEvents picEntradaX As System.Windows.Forms.PictureBox
    Friend WithEvents picSaidaX As System.Windows.Forms.PictureBox
    Friend WithEvents picGerenciarX As System.Windows.Forms.PictureBox
    Friend WithEvents picItemX As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mnuProprietario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOrigem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNomeComputador As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSenhas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSenha As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuListar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtPadrao As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
