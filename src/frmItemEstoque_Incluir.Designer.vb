<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemEstoque_Incluir
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemEstoque_Incluir))
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnlEditarMain = New System.Windows.Forms.Panel()
        Me.lblAlterar = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnAtualizarCadItem = New System.Windows.Forms.Button()
        Me.pnlEditar = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNomeItemEditar = New System.Windows.Forms.TextBox()
        Me.lblDiaCadastro = New System.Windows.Forms.Label()
        Me.txtCodItemEditar = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblIncluir = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSalvarItem = New System.Windows.Forms.Button()
        Me.btnNovoItem = New System.Windows.Forms.Button()
        Me.btnExcluirItem = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblRentabilidade = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picEstoqueMaximo = New System.Windows.Forms.PictureBox()
        Me.picEstoqueMinimo = New System.Windows.Forms.PictureBox()
        Me.pnlComplementar = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtArmazenamento = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbUnidade = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtCobertura = New System.Windows.Forms.TextBox()
        Me.txtEstoqueMaximo = New System.Windows.Forms.TextBox()
        Me.txtEstoqueMinimo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbFornecedor = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlUpDir_left = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.pnlUpDireito = New System.Windows.Forms.Panel()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.dGridIncluir = New System.Windows.Forms.DataGridView()
        Me.pnlDown = New System.Windows.Forms.Panel()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.txtVUentrada = New EstoqueCupom.DinheiroInput()
        Me.txtVUsaida = New EstoqueCupom.DinheiroInput()
        Me.pnlEditarMain.SuspendLayout()
        Me.pnlEditar.SuspendLayout()
        CType(Me.picEstoqueMaximo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEstoqueMinimo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlComplementar.SuspendLayout()
        Me.pnlUpDir_left.SuspendLayout()
        Me.pnlUpDireito.SuspendLayout()
        Me.pnlUp.SuspendLayout()
        CType(Me.dGridIncluir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDown.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label14.Location = New System.Drawing.Point(34, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 13)
        Me.Label14.TabIndex = 137
        Me.Label14.Text = "____________________"
        '
        'pnlEditarMain
        '
        Me.pnlEditarMain.AutoScroll = True
        Me.pnlEditarMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlEditarMain.Controls.Add(Me.lblAlterar)
        Me.pnlEditarMain.Controls.Add(Me.TextBox1)
        Me.pnlEditarMain.Controls.Add(Me.btnAtualizarCadItem)
        Me.pnlEditarMain.Controls.Add(Me.pnlEditar)
        Me.pnlEditarMain.Controls.Add(Me.Label8)
        Me.pnlEditarMain.Controls.Add(Me.Label21)
        Me.pnlEditarMain.Controls.Add(Me.lblIncluir)
        Me.pnlEditarMain.Controls.Add(Me.Label5)
        Me.pnlEditarMain.Controls.Add(Me.btnSalvarItem)
        Me.pnlEditarMain.Controls.Add(Me.btnNovoItem)
        Me.pnlEditarMain.Controls.Add(Me.btnExcluirItem)
        Me.pnlEditarMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlEditarMain.Location = New System.Drawing.Point(3, 3)
        Me.pnlEditarMain.Name = "pnlEditarMain"
        Me.pnlEditarMain.Size = New System.Drawing.Size(538, 393)
        Me.pnlEditarMain.TabIndex = 0
        '
        'lblAlterar
        '
        Me.lblAlterar.AutoSize = True
        Me.lblAlterar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlterar.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblAlterar.Location = New System.Drawing.Point(207, 151)
        Me.lblAlterar.Name = "lblAlterar"
        Me.lblAlterar.Size = New System.Drawing.Size(184, 17)
        Me.lblAlterar.TabIndex = 169
        Me.lblAlterar.Text = "Alterar item selecionado"
        Me.lblAlterar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAlterar.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Ivory
        Me.TextBox1.Location = New System.Drawing.Point(17, 49)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(356, 78)
        Me.TextBox1.TabIndex = 168
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'btnAtualizarCadItem
        '
        Me.btnAtualizarCadItem.BackColor = System.Drawing.Color.Transparent
        Me.btnAtualizarCadItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAtualizarCadItem.Enabled = False
        Me.btnAtualizarCadItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAtualizarCadItem.Location = New System.Drawing.Point(389, 67)
        Me.btnAtualizarCadItem.Name = "btnAtualizarCadItem"
        Me.btnAtualizarCadItem.Size = New System.Drawing.Size(134, 48)
        Me.btnAtualizarCadItem.TabIndex = 166
        Me.btnAtualizarCadItem.Text = " &Atualizar Cadastro de Itens"
        Me.ToolTip1.SetToolTip(Me.btnAtualizarCadItem, "Atualiza o banco de dados com os itens incluídos na listagem abaixo.")
        Me.btnAtualizarCadItem.UseVisualStyleBackColor = False
        '
        'pnlEditar
        '
        Me.pnlEditar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlEditar.Controls.Add(Me.Label17)
        Me.pnlEditar.Controls.Add(Me.txtNomeItemEditar)
        Me.pnlEditar.Controls.Add(Me.lblDiaCadastro)
        Me.pnlEditar.Controls.Add(Me.txtCodItemEditar)
        Me.pnlEditar.Controls.Add(Me.Label11)
        Me.pnlEditar.Controls.Add(Me.Label7)
        Me.pnlEditar.Controls.Add(Me.Label3)
        Me.pnlEditar.Controls.Add(Me.txtVUsaida)
        Me.pnlEditar.Location = New System.Drawing.Point(37, 191)
        Me.pnlEditar.Name = "pnlEditar"
        Me.pnlEditar.Size = New System.Drawing.Size(328, 156)
        Me.pnlEditar.TabIndex = 161
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 13)
        Me.Label17.TabIndex = 124
        Me.Label17.Text = "Dia do cadastro:"
        '
        'txtNomeItemEditar
        '
        Me.txtNomeItemEditar.BackColor = System.Drawing.Color.White
        Me.txtNomeItemEditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeItemEditar.Location = New System.Drawing.Point(91, 66)
        Me.txtNomeItemEditar.MaxLength = 50
        Me.txtNomeItemEditar.Multiline = True
        Me.txtNomeItemEditar.Name = "txtNomeItemEditar"
        Me.txtNomeItemEditar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNomeItemEditar.Size = New System.Drawing.Size(216, 42)
        Me.txtNomeItemEditar.TabIndex = 146
        Me.txtNomeItemEditar.Text = "1234567890123"
        Me.ToolTip1.SetToolTip(Me.txtNomeItemEditar, "Nome do item - até 50 caracteres.")
        '
        'lblDiaCadastro
        '
        Me.lblDiaCadastro.AutoSize = True
        Me.lblDiaCadastro.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDiaCadastro.Location = New System.Drawing.Point(100, 10)
        Me.lblDiaCadastro.Name = "lblDiaCadastro"
        Me.lblDiaCadastro.Size = New System.Drawing.Size(65, 13)
        Me.lblDiaCadastro.TabIndex = 130
        Me.lblDiaCadastro.Text = "88/88/8888"
        '
        'txtCodItemEditar
        '
        Me.txtCodItemEditar.BackColor = System.Drawing.Color.White
        Me.txtCodItemEditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodItemEditar.Location = New System.Drawing.Point(92, 35)
        Me.txtCodItemEditar.MaxLength = 20
        Me.txtCodItemEditar.Name = "txtCodItemEditar"
        Me.txtCodItemEditar.Size = New System.Drawing.Size(215, 24)
        Me.txtCodItemEditar.TabIndex = 145
        Me.txtCodItemEditar.Text = "1234567890123"
        Me.ToolTip1.SetToolTip(Me.txtCodItemEditar, "Digite o Código do Item e pressione Enter ou  use o Leitor de Código de Barras." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 41)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Código do Item:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "Nome do Item:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 13)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Valor Unitário de Saída/Venda:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 380)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(538, 13)
        Me.Label8.TabIndex = 149
        Me.Label8.Text = "..."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label21.Location = New System.Drawing.Point(35, 149)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(139, 13)
        Me.Label21.TabIndex = 148
        Me.Label21.Text = "______________________"
        '
        'lblIncluir
        '
        Me.lblIncluir.AutoSize = True
        Me.lblIncluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncluir.ForeColor = System.Drawing.Color.Maroon
        Me.lblIncluir.Location = New System.Drawing.Point(192, 151)
        Me.lblIncluir.Name = "lblIncluir"
        Me.lblIncluir.Size = New System.Drawing.Size(222, 17)
        Me.lblIncluir.TabIndex = 146
        Me.lblIncluir.Text = "Incluir Novo Item no Cadastro"
        Me.lblIncluir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(35, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(294, 17)
        Me.Label5.TabIndex = 142
        Me.Label5.Text = "Itens do Estoque - INCLUIR novos Itens"
        '
        'btnSalvarItem
        '
        Me.btnSalvarItem.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvarItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarItem.Location = New System.Drawing.Point(408, 311)
        Me.btnSalvarItem.Name = "btnSalvarItem"
        Me.btnSalvarItem.Size = New System.Drawing.Size(92, 28)
        Me.btnSalvarItem.TabIndex = 112
        Me.btnSalvarItem.Text = "&Salvar"
        Me.ToolTip1.SetToolTip(Me.btnSalvarItem, "Salva o item na listagem abaixo(ainda não altera o banco de dados). Para salvar e" & _
        "sta listagem no banco de dados use o botão -Atualizar Cadastro de Itens-.")
        Me.btnSalvarItem.UseVisualStyleBackColor = False
        '
        'btnNovoItem
        '
        Me.btnNovoItem.BackColor = System.Drawing.Color.Transparent
        Me.btnNovoItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovoItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovoItem.Location = New System.Drawing.Point(408, 277)
        Me.btnNovoItem.Name = "btnNovoItem"
        Me.btnNovoItem.Size = New System.Drawing.Size(92, 28)
        Me.btnNovoItem.TabIndex = 114
        Me.btnNovoItem.Text = " &Novo Item"
        Me.ToolTip1.SetToolTip(Me.btnNovoItem, "Digitação de novo item.")
        Me.btnNovoItem.UseVisualStyleBackColor = False
        '
        'btnExcluirItem
        '
        Me.btnExcluirItem.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExcluirItem.Enabled = False
        Me.btnExcluirItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirItem.Location = New System.Drawing.Point(408, 243)
        Me.btnExcluirItem.Name = "btnExcluirItem"
        Me.btnExcluirItem.Size = New System.Drawing.Size(92, 28)
        Me.btnExcluirItem.TabIndex = 115
        Me.btnExcluirItem.Text = "E&xcluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirItem, "Cancela a digitação do item selecionado na listagem abaixo.")
        Me.btnExcluirItem.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 13)
        Me.Label12.TabIndex = 126
        Me.Label12.Text = "Rentabilidade Atual:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRentabilidade
        '
        Me.lblRentabilidade.AutoSize = True
        Me.lblRentabilidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRentabilidade.Location = New System.Drawing.Point(122, 47)
        Me.lblRentabilidade.Name = "lblRentabilidade"
        Me.lblRentabilidade.Size = New System.Drawing.Size(98, 13)
        Me.lblRentabilidade.TabIndex = 131
        Me.lblRentabilidade.Text = "lblRentabilidade"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label15.Location = New System.Drawing.Point(166, 68)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(145, 13)
        Me.Label15.TabIndex = 138
        Me.Label15.Text = "Informações complementares"
        Me.ToolTip1.SetToolTip(Me.Label15, "Iformações usadas para cálculo do lucro, rentabilidade...")
        '
        'picEstoqueMaximo
        '
        Me.picEstoqueMaximo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEstoqueMaximo.Image = CType(resources.GetObject("picEstoqueMaximo.Image"), System.Drawing.Image)
        Me.picEstoqueMaximo.Location = New System.Drawing.Point(275, 216)
        Me.picEstoqueMaximo.Name = "picEstoqueMaximo"
        Me.picEstoqueMaximo.Padding = New System.Windows.Forms.Padding(2)
        Me.picEstoqueMaximo.Size = New System.Drawing.Size(20, 20)
        Me.picEstoqueMaximo.TabIndex = 152
        Me.picEstoqueMaximo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picEstoqueMaximo, "Calcular o estoque máximo(2 x est.mínimo).")
        Me.picEstoqueMaximo.Visible = False
        '
        'picEstoqueMinimo
        '
        Me.picEstoqueMinimo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEstoqueMinimo.Image = CType(resources.GetObject("picEstoqueMinimo.Image"), System.Drawing.Image)
        Me.picEstoqueMinimo.Location = New System.Drawing.Point(133, 216)
        Me.picEstoqueMinimo.Name = "picEstoqueMinimo"
        Me.picEstoqueMinimo.Padding = New System.Windows.Forms.Padding(2)
        Me.picEstoqueMinimo.Size = New System.Drawing.Size(20, 20)
        Me.picEstoqueMinimo.TabIndex = 153
        Me.picEstoqueMinimo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picEstoqueMinimo, "Calcular o estoque mínimo.")
        Me.picEstoqueMinimo.Visible = False
        '
        'pnlComplementar
        '
        Me.pnlComplementar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlComplementar.Controls.Add(Me.Label12)
        Me.pnlComplementar.Controls.Add(Me.Label16)
        Me.pnlComplementar.Controls.Add(Me.lblRentabilidade)
        Me.pnlComplementar.Controls.Add(Me.txtArmazenamento)
        Me.pnlComplementar.Controls.Add(Me.Label18)
        Me.pnlComplementar.Controls.Add(Me.cmbUnidade)
        Me.pnlComplementar.Controls.Add(Me.txtVUentrada)
        Me.pnlComplementar.Controls.Add(Me.picEstoqueMaximo)
        Me.pnlComplementar.Controls.Add(Me.Label22)
        Me.pnlComplementar.Controls.Add(Me.txtCobertura)
        Me.pnlComplementar.Controls.Add(Me.txtEstoqueMaximo)
        Me.pnlComplementar.Controls.Add(Me.txtEstoqueMinimo)
        Me.pnlComplementar.Controls.Add(Me.Label1)
        Me.pnlComplementar.Controls.Add(Me.cmbFornecedor)
        Me.pnlComplementar.Controls.Add(Me.Label13)
        Me.pnlComplementar.Controls.Add(Me.Label23)
        Me.pnlComplementar.Controls.Add(Me.picEstoqueMinimo)
        Me.pnlComplementar.Controls.Add(Me.Label2)
        Me.pnlComplementar.Location = New System.Drawing.Point(21, 100)
        Me.pnlComplementar.Name = "pnlComplementar"
        Me.pnlComplementar.Size = New System.Drawing.Size(312, 247)
        Me.pnlComplementar.TabIndex = 159
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(14, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 13)
        Me.Label16.TabIndex = 139
        Me.Label16.Text = "Valor Unitário de Entrada:"
        '
        'txtArmazenamento
        '
        Me.txtArmazenamento.BackColor = System.Drawing.Color.White
        Me.txtArmazenamento.Location = New System.Drawing.Point(111, 108)
        Me.txtArmazenamento.MaxLength = 50
        Me.txtArmazenamento.Name = "txtArmazenamento"
        Me.txtArmazenamento.Size = New System.Drawing.Size(184, 20)
        Me.txtArmazenamento.TabIndex = 143
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(13, 184)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(149, 13)
        Me.Label18.TabIndex = 148
        Me.Label18.Text = "Tempo de Cobertura(em dias):"
        '
        'cmbUnidade
        '
        Me.cmbUnidade.FormattingEnabled = True
        Me.cmbUnidade.Location = New System.Drawing.Point(111, 73)
        Me.cmbUnidade.Name = "cmbUnidade"
        Me.cmbUnidade.Size = New System.Drawing.Size(184, 21)
        Me.cmbUnidade.TabIndex = 156
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 219)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 13)
        Me.Label22.TabIndex = 149
        Me.Label22.Text = "Est.Mínimo:"
        '
        'txtCobertura
        '
        Me.txtCobertura.BackColor = System.Drawing.Color.White
        Me.txtCobertura.Location = New System.Drawing.Point(179, 180)
        Me.txtCobertura.MaxLength = 3
        Me.txtCobertura.Name = "txtCobertura"
        Me.txtCobertura.Size = New System.Drawing.Size(116, 20)
        Me.txtCobertura.TabIndex = 150
        '
        'txtEstoqueMaximo
        '
        Me.txtEstoqueMaximo.BackColor = System.Drawing.Color.White
        Me.txtEstoqueMaximo.Location = New System.Drawing.Point(229, 216)
        Me.txtEstoqueMaximo.MaxLength = 5
        Me.txtEstoqueMaximo.Name = "txtEstoqueMaximo"
        Me.txtEstoqueMaximo.Size = New System.Drawing.Size(45, 20)
        Me.txtEstoqueMaximo.TabIndex = 155
        '
        'txtEstoqueMinimo
        '
        Me.txtEstoqueMinimo.BackColor = System.Drawing.Color.White
        Me.txtEstoqueMinimo.Location = New System.Drawing.Point(84, 216)
        Me.txtEstoqueMinimo.MaxLength = 5
        Me.txtEstoqueMinimo.Name = "txtEstoqueMinimo"
        Me.txtEstoqueMinimo.Size = New System.Drawing.Size(45, 20)
        Me.txtEstoqueMinimo.TabIndex = 151
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Armazenamento:"
        '
        'cmbFornecedor
        '
        Me.cmbFornecedor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbFornecedor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbFornecedor.BackColor = System.Drawing.Color.White
        Me.cmbFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFornecedor.FormattingEnabled = True
        Me.cmbFornecedor.Location = New System.Drawing.Point(111, 144)
        Me.cmbFornecedor.MaxDropDownItems = 30
        Me.cmbFornecedor.MaxLength = 50
        Me.cmbFornecedor.Name = "cmbFornecedor"
        Me.cmbFornecedor.Size = New System.Drawing.Size(184, 21)
        Me.cmbFornecedor.TabIndex = 135
        Me.cmbFornecedor.Tag = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 147)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 15)
        Me.Label13.TabIndex = 131
        Me.Label13.Text = "Fornecedor:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(162, 219)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 13)
        Me.Label23.TabIndex = 154
        Me.Label23.Text = "Est.Máximo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 129
        Me.Label2.Text = "Unidade:"
        '
        'pnlUpDir_left
        '
        Me.pnlUpDir_left.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlUpDir_left.Controls.Add(Me.pnlComplementar)
        Me.pnlUpDir_left.Controls.Add(Me.Label10)
        Me.pnlUpDir_left.Controls.Add(Me.btnSair)
        Me.pnlUpDir_left.Controls.Add(Me.Label14)
        Me.pnlUpDir_left.Controls.Add(Me.Label15)
        Me.pnlUpDir_left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUpDir_left.Location = New System.Drawing.Point(5, 0)
        Me.pnlUpDir_left.Name = "pnlUpDir_left"
        Me.pnlUpDir_left.Size = New System.Drawing.Size(361, 393)
        Me.pnlUpDir_left.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(0, 380)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(361, 13)
        Me.Label10.TabIndex = 158
        Me.Label10.Text = "..."
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.Color.Transparent
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(271, 17)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(79, 28)
        Me.btnSair.TabIndex = 147
        Me.btnSair.Text = "S&air"
        Me.btnSair.UseVisualStyleBackColor = False
        '
        'pnlUpDireito
        '
        Me.pnlUpDireito.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlUpDireito.Controls.Add(Me.pnlUpDir_left)
        Me.pnlUpDireito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUpDireito.Location = New System.Drawing.Point(541, 3)
        Me.pnlUpDireito.Name = "pnlUpDireito"
        Me.pnlUpDireito.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.pnlUpDireito.Size = New System.Drawing.Size(366, 393)
        Me.pnlUpDireito.TabIndex = 1
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlUp.Controls.Add(Me.pnlUpDireito)
        Me.pnlUp.Controls.Add(Me.pnlEditarMain)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(7, 7)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlUp.Size = New System.Drawing.Size(910, 399)
        Me.pnlUp.TabIndex = 0
        '
        'dGridIncluir
        '
        Me.dGridIncluir.AllowUserToAddRows = False
        Me.dGridIncluir.AllowUserToDeleteRows = False
        Me.dGridIncluir.AllowUserToOrderColumns = True
        Me.dGridIncluir.AllowUserToResizeRows = False
        Me.dGridIncluir.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dGridIncluir.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridIncluir.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.dGridIncluir.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridIncluir.DefaultCellStyle = DataGridViewCellStyle34
        Me.dGridIncluir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridIncluir.Location = New System.Drawing.Point(5, 5)
        Me.dGridIncluir.MultiSelect = False
        Me.dGridIncluir.Name = "dGridIncluir"
        Me.dGridIncluir.ReadOnly = True
        Me.dGridIncluir.RowHeadersVisible = False
        Me.dGridIncluir.RowTemplate.Height = 20
        Me.dGridIncluir.RowTemplate.ReadOnly = True
        Me.dGridIncluir.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridIncluir.Size = New System.Drawing.Size(900, 189)
        Me.dGridIncluir.StandardTab = True
        Me.dGridIncluir.TabIndex = 2
        Me.dGridIncluir.Tag = "719; 542"
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlDown.Controls.Add(Me.dGridIncluir)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(7, 406)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlDown.Size = New System.Drawing.Size(910, 199)
        Me.pnlDown.TabIndex = 1
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.pnlDown)
        Me.pnlMain.Controls.Add(Me.pnlUp)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(7)
        Me.pnlMain.Size = New System.Drawing.Size(924, 612)
        Me.pnlMain.TabIndex = 1
        '
        'txtVUentrada
        '
        Me.txtVUentrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVUentrada.Location = New System.Drawing.Point(153, 15)
        Me.txtVUentrada.Name = "txtVUentrada"
        Me.txtVUentrada.Size = New System.Drawing.Size(142, 23)
        Me.txtVUentrada.TabIndex = 140
        Me.txtVUentrada.Text = "0,00"
        Me.txtVUentrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVUsaida
        '
        Me.txtVUsaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVUsaida.Location = New System.Drawing.Point(171, 118)
        Me.txtVUsaida.Name = "txtVUsaida"
        Me.txtVUsaida.Size = New System.Drawing.Size(136, 23)
        Me.txtVUsaida.TabIndex = 136
        Me.txtVUsaida.Text = "0,00"
        Me.txtVUsaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVUsaida, "Valor de venda do item.")
        '
        'frmItemEstoque_Incluir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 612)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.Name = "frmItemEstoque_Incluir"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Estoque+Cupom  -  incluir itens no estoque..."
        Me.pnlEditarMain.ResumeLayout(False)
        Me.pnlEditarMain.PerformLayout()
        Me.pnlEditar.ResumeLayout(False)
        Me.pnlEditar.PerformLayout()
        CType(Me.picEstoqueMaximo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEstoqueMinimo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlComplementar.ResumeLayout(False)
        Me.pnlComplementar.PerformLayout()
        Me.pnlUpDir_left.ResumeLayout(False)
        Me.pnlUpDir_left.PerformLayout()
        Me.pnlUpDireito.ResumeLayout(False)
        Me.pnlUp.ResumeLayout(False)
        CType(Me.dGridIncluir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDown.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlEditarMain As System.Windows.Forms.Panel
    Friend WithEvents btnAtualizarCadItem As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlEditar As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNomeItemEditar As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaCadastro As System.Windows.Forms.Label
    Friend WithEvents txtCodItemEditar As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVUsaida As EstoqueCupom.DinheiroInput
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblIncluir As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSalvarItem As System.Windows.Forms.Button
    Friend WithEvents btnNovoItem As System.Windows.Forms.Button
    Friend WithEvents btnExcluirItem As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblRentabilidade As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents picEstoqueMaximo As System.Windows.Forms.PictureBox
    Friend WithEvents picEstoqueMinimo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlComplementar As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtArmazenamento As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbUnidade As System.Windows.Forms.ComboBox
    Friend WithEvents txtVUentrada As EstoqueCupom.DinheiroInput
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtCobertura As System.Windows.Forms.TextBox
    Friend WithEvents txtEstoqueMaximo As System.Windows.Forms.TextBox
    Friend WithEvents txtEstoqueMinimo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFornecedor As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlUpDir_left As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents pnlUpDireito As System.Windows.Forms.Panel
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents dGridIncluir As System.Windows.Forms.DataGridView
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAlterar As System.Windows.Forms.Label
End Class
