<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSenhaMaster3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSenhaMaster3))
        Me.pnlIncluirAlterar = New System.Windows.Forms.Panel()
        Me.pnlNovo = New System.Windows.Forms.Panel()
        Me.cmbNovoNivel = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNovaSenha = New System.Windows.Forms.Label()
        Me.txtNovaSenha = New System.Windows.Forms.TextBox()
        Me.lblNova = New System.Windows.Forms.Label()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbAlterar = New System.Windows.Forms.RadioButton()
        Me.rbExcluir = New System.Windows.Forms.RadioButton()
        Me.rbNova = New System.Windows.Forms.RadioButton()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.pnlAtual = New System.Windows.Forms.Panel()
        Me.cmbNivel = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSenhaAtual = New System.Windows.Forms.TextBox()
        Me.lblSenhaAtual = New System.Windows.Forms.Label()
        Me.btnSalvarSenha = New System.Windows.Forms.Button()
        Me.pnlInicial = New System.Windows.Forms.Panel()
        Me.btnCancelarInicial = New System.Windows.Forms.Button()
        Me.pnlMsgInicial = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlInicialTxt = New System.Windows.Forms.Panel()
        Me.txtSenhaInicialReplay = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAdm = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomeInicial = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSenhaInicial = New System.Windows.Forms.TextBox()
        Me.lblSenha = New System.Windows.Forms.Label()
        Me.btnSalvarInicial = New System.Windows.Forms.Button()
        Me.pnlIncluirAlterar.SuspendLayout()
        Me.pnlNovo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlAtual.SuspendLayout()
        Me.pnlInicial.SuspendLayout()
        Me.pnlMsgInicial.SuspendLayout()
        Me.pnlInicialTxt.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlIncluirAlterar
        '
        Me.pnlIncluirAlterar.BackColor = System.Drawing.Color.White
        Me.pnlIncluirAlterar.Controls.Add(Me.pnlNovo)
        Me.pnlIncluirAlterar.Controls.Add(Me.lblNova)
        Me.pnlIncluirAlterar.Controls.Add(Me.btnFechar)
        Me.pnlIncluirAlterar.Controls.Add(Me.GroupBox1)
        Me.pnlIncluirAlterar.Controls.Add(Me.btnExcluir)
        Me.pnlIncluirAlterar.Controls.Add(Me.pnlAtual)
        Me.pnlIncluirAlterar.Controls.Add(Me.btnSalvarSenha)
        Me.pnlIncluirAlterar.Location = New System.Drawing.Point(75, 122)
        Me.pnlIncluirAlterar.Name = "pnlIncluirAlterar"
        Me.pnlIncluirAlterar.Size = New System.Drawing.Size(488, 278)
        Me.pnlIncluirAlterar.TabIndex = 13
        Me.pnlIncluirAlterar.Tag = "location 47; 95"
        '
        'pnlNovo
        '
        Me.pnlNovo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlNovo.Controls.Add(Me.cmbNovoNivel)
        Me.pnlNovo.Controls.Add(Me.Label8)
        Me.pnlNovo.Controls.Add(Me.lblNovaSenha)
        Me.pnlNovo.Controls.Add(Me.txtNovaSenha)
        Me.pnlNovo.Location = New System.Drawing.Point(12, 173)
        Me.pnlNovo.Name = "pnlNovo"
        Me.pnlNovo.Size = New System.Drawing.Size(319, 76)
        Me.pnlNovo.TabIndex = 28
        '
        'cmbNovoNivel
        '
        Me.cmbNovoNivel.FormattingEnabled = True
        Me.cmbNovoNivel.Location = New System.Drawing.Point(86, 42)
        Me.cmbNovoNivel.Name = "cmbNovoNivel"
        Me.cmbNovoNivel.Size = New System.Drawing.Size(225, 21)
        Me.cmbNovoNivel.TabIndex = 19
        Me.cmbNovoNivel.Text = "Supervisor"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Novo nível:"
        '
        'lblNovaSenha
        '
        Me.lblNovaSenha.Location = New System.Drawing.Point(6, 16)
        Me.lblNovaSenha.Name = "lblNovaSenha"
        Me.lblNovaSenha.Size = New System.Drawing.Size(76, 13)
        Me.lblNovaSenha.TabIndex = 20
        Me.lblNovaSenha.Text = "Nova senha:"
        Me.lblNovaSenha.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNovaSenha
        '
        Me.txtNovaSenha.BackColor = System.Drawing.Color.White
        Me.txtNovaSenha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNovaSenha.Location = New System.Drawing.Point(86, 12)
        Me.txtNovaSenha.MaxLength = 15
        Me.txtNovaSenha.Name = "txtNovaSenha"
        Me.txtNovaSenha.Size = New System.Drawing.Size(225, 22)
        Me.txtNovaSenha.TabIndex = 18
        '
        'lblNova
        '
        Me.lblNova.AutoSize = True
        Me.lblNova.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova.ForeColor = System.Drawing.Color.Maroon
        Me.lblNova.Location = New System.Drawing.Point(97, 25)
        Me.lblNova.Name = "lblNova"
        Me.lblNova.Size = New System.Drawing.Size(157, 17)
        Me.lblNova.TabIndex = 27
        Me.lblNova.Text = "INCLUIR nova senha"
        '
        'btnFechar
        '
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.Image = CType(resources.GetObject("btnFechar.Image"), System.Drawing.Image)
        Me.btnFechar.Location = New System.Drawing.Point(372, 27)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(81, 30)
        Me.btnFechar.TabIndex = 26
        Me.btnFechar.Text = "&Fechar"
        Me.btnFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.rbAlterar)
        Me.GroupBox1.Controls.Add(Me.rbExcluir)
        Me.GroupBox1.Controls.Add(Me.rbNova)
        Me.GroupBox1.Location = New System.Drawing.Point(352, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(119, 73)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'rbAlterar
        '
        Me.rbAlterar.AutoSize = True
        Me.rbAlterar.Location = New System.Drawing.Point(14, 31)
        Me.rbAlterar.Name = "rbAlterar"
        Me.rbAlterar.Size = New System.Drawing.Size(55, 17)
        Me.rbAlterar.TabIndex = 2
        Me.rbAlterar.Text = "Alterar"
        Me.rbAlterar.UseVisualStyleBackColor = True
        '
        'rbExcluir
        '
        Me.rbExcluir.AutoSize = True
        Me.rbExcluir.Location = New System.Drawing.Point(14, 50)
        Me.rbExcluir.Name = "rbExcluir"
        Me.rbExcluir.Size = New System.Drawing.Size(88, 17)
        Me.rbExcluir.TabIndex = 1
        Me.rbExcluir.Text = "Excluir senha"
        Me.rbExcluir.UseVisualStyleBackColor = True
        '
        'rbNova
        '
        Me.rbNova.AutoSize = True
        Me.rbNova.Checked = True
        Me.rbNova.Location = New System.Drawing.Point(14, 11)
        Me.rbNova.Name = "rbNova"
        Me.rbNova.Size = New System.Drawing.Size(85, 17)
        Me.rbNova.TabIndex = 0
        Me.rbNova.TabStop = True
        Me.rbNova.Text = "Incluir senha"
        Me.rbNova.UseVisualStyleBackColor = True
        '
        'btnExcluir
        '
        Me.btnExcluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.Location = New System.Drawing.Point(370, 170)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(83, 28)
        Me.btnExcluir.TabIndex = 21
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.UseVisualStyleBackColor = True
        '
        'pnlAtual
        '
        Me.pnlAtual.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAtual.Controls.Add(Me.cmbNivel)
        Me.pnlAtual.Controls.Add(Me.Label4)
        Me.pnlAtual.Controls.Add(Me.txtNome)
        Me.pnlAtual.Controls.Add(Me.Label3)
        Me.pnlAtual.Controls.Add(Me.txtSenhaAtual)
        Me.pnlAtual.Controls.Add(Me.lblSenhaAtual)
        Me.pnlAtual.Location = New System.Drawing.Point(12, 52)
        Me.pnlAtual.Name = "pnlAtual"
        Me.pnlAtual.Size = New System.Drawing.Size(319, 109)
        Me.pnlAtual.TabIndex = 9
        '
        'cmbNivel
        '
        Me.cmbNivel.FormattingEnabled = True
        Me.cmbNivel.Location = New System.Drawing.Point(76, 72)
        Me.cmbNivel.Name = "cmbNivel"
        Me.cmbNivel.Size = New System.Drawing.Size(225, 21)
        Me.cmbNivel.TabIndex = 17
        Me.cmbNivel.Text = "Supervisor"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 15)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Nível...:"
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(76, 13)
        Me.txtNome.MaxLength = 15
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(225, 22)
        Me.txtNome.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 15)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Nome...:"
        '
        'txtSenhaAtual
        '
        Me.txtSenhaAtual.BackColor = System.Drawing.Color.White
        Me.txtSenhaAtual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenhaAtual.Location = New System.Drawing.Point(76, 42)
        Me.txtSenhaAtual.MaxLength = 15
        Me.txtSenhaAtual.Name = "txtSenhaAtual"
        Me.txtSenhaAtual.Size = New System.Drawing.Size(225, 22)
        Me.txtSenhaAtual.TabIndex = 16
        '
        'lblSenhaAtual
        '
        Me.lblSenhaAtual.Location = New System.Drawing.Point(-3, 46)
        Me.lblSenhaAtual.Name = "lblSenhaAtual"
        Me.lblSenhaAtual.Size = New System.Drawing.Size(73, 13)
        Me.lblSenhaAtual.TabIndex = 3
        Me.lblSenhaAtual.Text = "Senha..:"
        Me.lblSenhaAtual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnSalvarSenha
        '
        Me.btnSalvarSenha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarSenha.Location = New System.Drawing.Point(370, 206)
        Me.btnSalvarSenha.Name = "btnSalvarSenha"
        Me.btnSalvarSenha.Size = New System.Drawing.Size(83, 28)
        Me.btnSalvarSenha.TabIndex = 20
        Me.btnSalvarSenha.Text = "&Salvar"
        Me.btnSalvarSenha.UseVisualStyleBackColor = True
        '
        'pnlInicial
        '
        Me.pnlInicial.BackColor = System.Drawing.Color.White
        Me.pnlInicial.Controls.Add(Me.btnCancelarInicial)
        Me.pnlInicial.Controls.Add(Me.pnlMsgInicial)
        Me.pnlInicial.Controls.Add(Me.pnlInicialTxt)
        Me.pnlInicial.Controls.Add(Me.btnSalvarInicial)
        Me.pnlInicial.Location = New System.Drawing.Point(55, 387)
        Me.pnlInicial.Name = "pnlInicial"
        Me.pnlInicial.Size = New System.Drawing.Size(441, 304)
        Me.pnlInicial.TabIndex = 15
        Me.pnlInicial.Tag = "92; 75"
        '
        'btnCancelarInicial
        '
        Me.btnCancelarInicial.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelarInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelarInicial.Image = CType(resources.GetObject("btnCancelarInicial.Image"), System.Drawing.Image)
        Me.btnCancelarInicial.Location = New System.Drawing.Point(348, 194)
        Me.btnCancelarInicial.Name = "btnCancelarInicial"
        Me.btnCancelarInicial.Size = New System.Drawing.Size(81, 30)
        Me.btnCancelarInicial.TabIndex = 35
        Me.btnCancelarInicial.Text = "&Fechar"
        Me.btnCancelarInicial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancelarInicial.UseVisualStyleBackColor = False
        '
        'pnlMsgInicial
        '
        Me.pnlMsgInicial.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMsgInicial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMsgInicial.Controls.Add(Me.Label6)
        Me.pnlMsgInicial.Controls.Add(Me.Label7)
        Me.pnlMsgInicial.Location = New System.Drawing.Point(13, 18)
        Me.pnlMsgInicial.Name = "pnlMsgInicial"
        Me.pnlMsgInicial.Size = New System.Drawing.Size(414, 82)
        Me.pnlMsgInicial.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkRed
        Me.Label6.Location = New System.Drawing.Point(16, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(284, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Administrador do sistema - senha inicial"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(384, 39)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Com a inclusão de senha, o usuário só terá acesso ao sistema com a entrada desta " & _
    "senha."
        '
        'pnlInicialTxt
        '
        Me.pnlInicialTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInicialTxt.Controls.Add(Me.txtSenhaInicialReplay)
        Me.pnlInicialTxt.Controls.Add(Me.Label5)
        Me.pnlInicialTxt.Controls.Add(Me.txtAdm)
        Me.pnlInicialTxt.Controls.Add(Me.Label2)
        Me.pnlInicialTxt.Controls.Add(Me.txtNomeInicial)
        Me.pnlInicialTxt.Controls.Add(Me.Label1)
        Me.pnlInicialTxt.Controls.Add(Me.txtSenhaInicial)
        Me.pnlInicialTxt.Controls.Add(Me.lblSenha)
        Me.pnlInicialTxt.Location = New System.Drawing.Point(13, 121)
        Me.pnlInicialTxt.Name = "pnlInicialTxt"
        Me.pnlInicialTxt.Size = New System.Drawing.Size(325, 157)
        Me.pnlInicialTxt.TabIndex = 9
        '
        'txtSenhaInicialReplay
        '
        Me.txtSenhaInicialReplay.BackColor = System.Drawing.Color.White
        Me.txtSenhaInicialReplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenhaInicialReplay.Location = New System.Drawing.Point(91, 86)
        Me.txtSenhaInicialReplay.MaxLength = 15
        Me.txtSenhaInicialReplay.Name = "txtSenhaInicialReplay"
        Me.txtSenhaInicialReplay.Size = New System.Drawing.Size(213, 22)
        Me.txtSenhaInicialReplay.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 89)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 15)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Repetir senha:"
        '
        'txtAdm
        '
        Me.txtAdm.BackColor = System.Drawing.Color.White
        Me.txtAdm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdm.Location = New System.Drawing.Point(91, 117)
        Me.txtAdm.MaxLength = 15
        Me.txtAdm.Name = "txtAdm"
        Me.txtAdm.ReadOnly = True
        Me.txtAdm.Size = New System.Drawing.Size(213, 22)
        Me.txtAdm.TabIndex = 33
        Me.txtAdm.Text = "Administrador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 15)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Nível...:"
        '
        'txtNomeInicial
        '
        Me.txtNomeInicial.BackColor = System.Drawing.Color.White
        Me.txtNomeInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeInicial.Location = New System.Drawing.Point(91, 6)
        Me.txtNomeInicial.MaxLength = 15
        Me.txtNomeInicial.Name = "txtNomeInicial"
        Me.txtNomeInicial.Size = New System.Drawing.Size(213, 22)
        Me.txtNomeInicial.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Nome...:"
        '
        'txtSenhaInicial
        '
        Me.txtSenhaInicial.BackColor = System.Drawing.Color.White
        Me.txtSenhaInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenhaInicial.Location = New System.Drawing.Point(91, 39)
        Me.txtSenhaInicial.MaxLength = 15
        Me.txtSenhaInicial.Name = "txtSenhaInicial"
        Me.txtSenhaInicial.Size = New System.Drawing.Size(213, 22)
        Me.txtSenhaInicial.TabIndex = 31
        '
        'lblSenha
        '
        Me.lblSenha.AutoSize = True
        Me.lblSenha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSenha.Location = New System.Drawing.Point(4, 42)
        Me.lblSenha.Name = "lblSenha"
        Me.lblSenha.Size = New System.Drawing.Size(81, 15)
        Me.lblSenha.TabIndex = 3
        Me.lblSenha.Text = "Senha inicial:"
        '
        'btnSalvarInicial
        '
        Me.btnSalvarInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarInicial.Location = New System.Drawing.Point(348, 245)
        Me.btnSalvarInicial.Name = "btnSalvarInicial"
        Me.btnSalvarInicial.Size = New System.Drawing.Size(83, 28)
        Me.btnSalvarInicial.TabIndex = 34
        Me.btnSalvarInicial.Text = "&Salvar"
        Me.btnSalvarInicial.UseVisualStyleBackColor = True
        '
        'frmSenhaMaster3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(590, 448)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlInicial)
        Me.Controls.Add(Me.pnlIncluirAlterar)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSenhaMaster3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlIncluirAlterar.ResumeLayout(False)
        Me.pnlIncluirAlterar.PerformLayout()
        Me.pnlNovo.ResumeLayout(False)
        Me.pnlNovo.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlAtual.ResumeLayout(False)
        Me.pnlAtual.PerformLayout()
        Me.pnlInicial.ResumeLayout(False)
        Me.pnlMsgInicial.ResumeLayout(False)
        Me.pnlMsgInicial.PerformLayout()
        Me.pnlInicialTxt.ResumeLayout(False)
        Me.pnlInicialTxt.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlIncluirAlterar As System.Windows.Forms.Panel
    Friend WithEvents pnlAtual As System.Windows.Forms.Panel
    Friend WithEvents txtSenhaAtual As System.Windows.Forms.TextBox
    Friend WithEvents lblSenhaAtual As System.Windows.Forms.Label
    Friend WithEvents btnSalvarSenha As System.Windows.Forms.Button
    Friend WithEvents pnlInicial As System.Windows.Forms.Panel
    Friend WithEvents pnlMsgInicial As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlInicialTxt As System.Windows.Forms.Panel
    Friend WithEvents txtSenhaInicial As System.Windows.Forms.TextBox
    Friend WithEvents lblSenha As System.Windows.Forms.Label
    Friend WithEvents btnSalvarInicial As System.Windows.Forms.Button
    Friend WithEvents txtAdm As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNomeInicial As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbNivel As System.Windows.Forms.ComboBox
    Friend WithEvents btnExcluir As System.Windows.Forms.Button
    Friend WithEvents txtSenhaInicialReplay As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAlterar As System.Windows.Forms.RadioButton
    Friend WithEvents rbExcluir As System.Windows.Forms.RadioButton
    Friend WithEvents rbNova As System.Windows.Forms.RadioButton
    Friend WithEvents lblNova As System.Windows.Forms.Label
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents btnCancelarInicial As System.Windows.Forms.Button
    Friend WithEvents lblNovaSenha As System.Windows.Forms.Label
    Friend WithEvents txtNovaSenha As System.Windows.Forms.TextBox
    Friend WithEvents pnlNovo As System.Windows.Forms.Panel
    Friend WithEvents cmbNovoNivel As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
