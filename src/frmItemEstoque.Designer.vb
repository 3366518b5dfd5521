Partial Class frmItemEstoque
    Inherits System.Windows.Forms.Form

    'OBS: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemEstoque))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlDown = New System.Windows.Forms.Panel()
        Me.dGridItem = New System.Windows.Forms.DataGridView()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.pnlUpDireito = New System.Windows.Forms.Panel()
        Me.pnlUpDir_left = New System.Windows.Forms.Panel()
        Me.btnAjuda = New System.Windows.Forms.Button()
        Me.pnlComplementar = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtArmazenamento = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbUnidade = New System.Windows.Forms.ComboBox()
        Me.txtVUentrada = New EstoqueCupom.DinheiroInput()
        Me.picEstoqueMaximo = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtCobertura = New System.Windows.Forms.TextBox()
        Me.txtEstoqueMaximo = New System.Windows.Forms.TextBox()
        Me.txtEstoqueMinimo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbFornecedor = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.picEstoqueMinimo = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pnlEditarMain = New System.Windows.Forms.Panel()
        Me.btnEditar = New System.Windows.Forms.Button()
        Me.btnConsultar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblDiaCadastro = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLucro = New System.Windows.Forms.Label()
        Me.lblRentabilidade = New System.Windows.Forms.Label()
        Me.lblEstoqueTotal = New System.Windows.Forms.Label()
        Me.grbConsultar = New System.Windows.Forms.GroupBox()
        Me.lblIdItem = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCodItem = New System.Windows.Forms.TextBox()
        Me.cmbNomeItemLocal = New System.Windows.Forms.ComboBox()
        Me.pnlEditar = New System.Windows.Forms.Panel()
        Me.txtNomeItemEditar = New System.Windows.Forms.TextBox()
        Me.txtCodItemEditar = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVUsaida = New EstoqueCupom.DinheiroInput()
        Me.lblEditar = New System.Windows.Forms.Label()
        Me.lblConsultar = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblIncluir = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSalvarItem = New System.Windows.Forms.Button()
        Me.btnNovoItem = New System.Windows.Forms.Button()
        Me.btnExcluirItem = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.pnlDown.SuspendLayout()
        CType(Me.dGridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUp.SuspendLayout()
        Me.pnlUpDireito.SuspendLayout()
        Me.pnlUpDir_left.SuspendLayout()
        Me.pnlComplementar.SuspendLayout()
        CType(Me.picEstoqueMaximo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEstoqueMinimo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEditarMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grbConsultar.SuspendLayout()
        Me.pnlEditar.SuspendLayout()
        Me.SuspendLayout()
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
        Me.pnlMain.Size = New System.Drawing.Size(938, 662)
        Me.pnlMain.TabIndex = 0
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlDown.Controls.Add(Me.dGridItem)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(7, 406)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlDown.Size = New System.Drawing.Size(924, 249)
        Me.pnlDown.TabIndex = 1
        '
        'dGridItem
        '
        Me.dGridItem.AllowUserToAddRows = False
        Me.dGridItem.AllowUserToDeleteRows = False
        Me.dGridItem.AllowUserToOrderColumns = True
        Me.dGridItem.AllowUserToResizeRows = False
        Me.dGridItem.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dGridItem.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGridItem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dGridItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGridItem.DefaultCellStyle = DataGridViewCellStyle2
        Me.dGridItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridItem.Location = New System.Drawing.Point(5, 5)
        Me.dGridItem.MultiSelect = False
        Me.dGridItem.Name = "dGridItem"
        Me.dGridItem.ReadOnly = True
        Me.dGridItem.RowHeadersVisible = False
        Me.dGridItem.RowTemplate.Height = 20
        Me.dGridItem.RowTemplate.ReadOnly = True
        Me.dGridItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridItem.Size = New System.Drawing.Size(914, 239)
        Me.dGridItem.StandardTab = True
        Me.dGridItem.TabIndex = 2
        Me.dGridItem.Tag = "719; 542"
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
        Me.pnlUp.Size = New System.Drawing.Size(924, 399)
        Me.pnlUp.TabIndex = 0
        '
        'pnlUpDireito
        '
        Me.pnlUpDireito.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlUpDireito.Controls.Add(Me.pnlUpDir_left)
        Me.pnlUpDireito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUpDireito.Location = New System.Drawing.Point(561, 3)
        Me.pnlUpDireito.Name = "pnlUpDireito"
        Me.pnlUpDireito.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.pnlUpDireito.Size = New System.Drawing.Size(360, 393)
        Me.pnlUpDireito.TabIndex = 1
        '
        'pnlUpDir_left
        '
        Me.pnlUpDir_left.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlUpDir_left.Controls.Add(Me.btnAjuda)
        Me.pnlUpDir_left.Controls.Add(Me.pnlComplementar)
        Me.pnlUpDir_left.Controls.Add(Me.Label10)
        Me.pnlUpDir_left.Controls.Add(Me.btnSair)
        Me.pnlUpDir_left.Controls.Add(Me.Label14)
        Me.pnlUpDir_left.Controls.Add(Me.Label15)
        Me.pnlUpDir_left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUpDir_left.Location = New System.Drawing.Point(5, 0)
        Me.pnlUpDir_left.Name = "pnlUpDir_left"
        Me.pnlUpDir_left.Size = New System.Drawing.Size(355, 393)
        Me.pnlUpDir_left.TabIndex = 0
        '
        'btnAjuda
        '
        Me.btnAjuda.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAjuda.BackColor = System.Drawing.Color.Transparent
        Me.btnAjuda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAjuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAjuda.Image = CType(resources.GetObject("btnAjuda.Image"), System.Drawing.Image)
        Me.btnAjuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAjuda.Location = New System.Drawing.Point(156, 17)
        Me.btnAjuda.Name = "btnAjuda"
        Me.btnAjuda.Size = New System.Drawing.Size(79, 28)
        Me.btnAjuda.TabIndex = 160
        Me.btnAjuda.Text = "&Ajuda"
        Me.btnAjuda.UseVisualStyleBackColor = False
        '
        'pnlComplementar
        '
        Me.pnlComplementar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlComplementar.Controls.Add(Me.Label16)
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
        Me.pnlComplementar.Enabled = False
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
        Me.txtArmazenamento.Location = New System.Drawing.Point(111, 87)
        Me.txtArmazenamento.MaxLength = 50
        Me.txtArmazenamento.Name = "txtArmazenamento"
        Me.txtArmazenamento.Size = New System.Drawing.Size(184, 20)
        Me.txtArmazenamento.TabIndex = 143
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(13, 162)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(149, 13)
        Me.Label18.TabIndex = 148
        Me.Label18.Text = "Tempo de Cobertura(em dias):"
        '
        'cmbUnidade
        '
        Me.cmbUnidade.FormattingEnabled = True
        Me.cmbUnidade.Location = New System.Drawing.Point(111, 52)
        Me.cmbUnidade.Name = "cmbUnidade"
        Me.cmbUnidade.Size = New System.Drawing.Size(184, 21)
        Me.cmbUnidade.TabIndex = 156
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
        'picEstoqueMaximo
        '
        Me.picEstoqueMaximo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEstoqueMaximo.Image = CType(resources.GetObject("picEstoqueMaximo.Image"), System.Drawing.Image)
        Me.picEstoqueMaximo.Location = New System.Drawing.Point(275, 223)
        Me.picEstoqueMaximo.Name = "picEstoqueMaximo"
        Me.picEstoqueMaximo.Padding = New System.Windows.Forms.Padding(2)
        Me.picEstoqueMaximo.Size = New System.Drawing.Size(20, 20)
        Me.picEstoqueMaximo.TabIndex = 152
        Me.picEstoqueMaximo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picEstoqueMaximo, "Calcular o estoque máximo(2 x est.mínimo).")
        Me.picEstoqueMaximo.Visible = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 196)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 13)
        Me.Label22.TabIndex = 149
        Me.Label22.Text = "Est.Mínimo:"
        '
        'txtCobertura
        '
        Me.txtCobertura.BackColor = System.Drawing.Color.White
        Me.txtCobertura.Location = New System.Drawing.Point(179, 159)
        Me.txtCobertura.MaxLength = 3
        Me.txtCobertura.Name = "txtCobertura"
        Me.txtCobertura.Size = New System.Drawing.Size(116, 20)
        Me.txtCobertura.TabIndex = 150
        '
        'txtEstoqueMaximo
        '
        Me.txtEstoqueMaximo.BackColor = System.Drawing.Color.White
        Me.txtEstoqueMaximo.Location = New System.Drawing.Point(249, 194)
        Me.txtEstoqueMaximo.MaxLength = 5
        Me.txtEstoqueMaximo.Name = "txtEstoqueMaximo"
        Me.txtEstoqueMaximo.Size = New System.Drawing.Size(45, 20)
        Me.txtEstoqueMaximo.TabIndex = 155
        '
        'txtEstoqueMinimo
        '
        Me.txtEstoqueMinimo.BackColor = System.Drawing.Color.White
        Me.txtEstoqueMinimo.Location = New System.Drawing.Point(84, 193)
        Me.txtEstoqueMinimo.MaxLength = 5
        Me.txtEstoqueMinimo.Name = "txtEstoqueMinimo"
        Me.txtEstoqueMinimo.Size = New System.Drawing.Size(45, 20)
        Me.txtEstoqueMinimo.TabIndex = 151
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 90)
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
        Me.cmbFornecedor.Location = New System.Drawing.Point(111, 123)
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
        Me.Label13.Location = New System.Drawing.Point(15, 125)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 15)
        Me.Label13.TabIndex = 131
        Me.Label13.Text = "Fornecedor:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(176, 198)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 13)
        Me.Label23.TabIndex = 154
        Me.Label23.Text = "Est.Máximo:"
        '
        'picEstoqueMinimo
        '
        Me.picEstoqueMinimo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEstoqueMinimo.Image = CType(resources.GetObject("picEstoqueMinimo.Image"), System.Drawing.Image)
        Me.picEstoqueMinimo.Location = New System.Drawing.Point(133, 195)
        Me.picEstoqueMinimo.Name = "picEstoqueMinimo"
        Me.picEstoqueMinimo.Padding = New System.Windows.Forms.Padding(2)
        Me.picEstoqueMinimo.Size = New System.Drawing.Size(20, 20)
        Me.picEstoqueMinimo.TabIndex = 153
        Me.picEstoqueMinimo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picEstoqueMinimo, "Calcular o estoque mínimo.")
        Me.picEstoqueMinimo.Visible = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 129
        Me.Label2.Text = "Unidade:"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(0, 380)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(355, 13)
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
        Me.btnSair.Location = New System.Drawing.Point(265, 17)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(79, 28)
        Me.btnSair.TabIndex = 147
        Me.btnSair.Text = "S&air"
        Me.btnSair.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label14.Location = New System.Drawing.Point(21, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 13)
        Me.Label14.TabIndex = 137
        Me.Label14.Text = "____________________"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label15.Location = New System.Drawing.Point(153, 68)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(145, 13)
        Me.Label15.TabIndex = 138
        Me.Label15.Text = "Informações complementares"
        Me.ToolTip1.SetToolTip(Me.Label15, "Iformações usadas para cálculo do lucro, rentabilidade...")
        '
        'pnlEditarMain
        '
        Me.pnlEditarMain.AutoScroll = True
        Me.pnlEditarMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlEditarMain.Controls.Add(Me.btnEditar)
        Me.pnlEditarMain.Controls.Add(Me.btnConsultar)
        Me.pnlEditarMain.Controls.Add(Me.Panel1)
        Me.pnlEditarMain.Controls.Add(Me.grbConsultar)
        Me.pnlEditarMain.Controls.Add(Me.pnlEditar)
        Me.pnlEditarMain.Controls.Add(Me.lblEditar)
        Me.pnlEditarMain.Controls.Add(Me.lblConsultar)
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
        Me.pnlEditarMain.Size = New System.Drawing.Size(558, 393)
        Me.pnlEditarMain.TabIndex = 0
        '
        'btnEditar
        '
        Me.btnEditar.BackColor = System.Drawing.Color.Transparent
        Me.btnEditar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEditar.Enabled = False
        Me.btnEditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditar.Location = New System.Drawing.Point(305, 338)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Size = New System.Drawing.Size(92, 28)
        Me.btnEditar.TabIndex = 166
        Me.btnEditar.Text = " &Editar"
        Me.ToolTip1.SetToolTip(Me.btnEditar, "Altera o item selecionado.")
        Me.btnEditar.UseVisualStyleBackColor = False
        '
        'btnConsultar
        '
        Me.btnConsultar.BackColor = System.Drawing.Color.Transparent
        Me.btnConsultar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsultar.Location = New System.Drawing.Point(20, 108)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(92, 28)
        Me.btnConsultar.TabIndex = 165
        Me.btnConsultar.Text = "&Consultar"
        Me.ToolTip1.SetToolTip(Me.btnConsultar, "Consultar Item:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1. digite o Código do Item e pressione Enter;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "2. ou use o Leitor de Código de Barras;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3. ou selecione o nome na caixa de texto ou na listagem.")
        Me.btnConsultar.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.lblDiaCadastro)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblLucro)
        Me.Panel1.Controls.Add(Me.lblRentabilidade)
        Me.Panel1.Controls.Add(Me.lblEstoqueTotal)
        Me.Panel1.Location = New System.Drawing.Point(348, 191)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(204, 122)
        Me.Panel1.TabIndex = 164
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 13)
        Me.Label17.TabIndex = 124
        Me.Label17.Text = "Data do cadastro:"
        '
        'lblDiaCadastro
        '
        Me.lblDiaCadastro.AutoSize = True
        Me.lblDiaCadastro.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDiaCadastro.Location = New System.Drawing.Point(110, 13)
        Me.lblDiaCadastro.Name = "lblDiaCadastro"
        Me.lblDiaCadastro.Size = New System.Drawing.Size(65, 13)
        Me.lblDiaCadastro.TabIndex = 130
        Me.lblDiaCadastro.Text = "88/88/8888"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 13)
        Me.Label9.TabIndex = 123
        Me.Label9.Text = "Lucro Bruto acumulado:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 91)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 13)
        Me.Label12.TabIndex = 126
        Me.Label12.Text = "Rentabilidade Atual:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(6, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 140
        Me.Label4.Text = "Estoque Atual:"
        '
        'lblLucro
        '
        Me.lblLucro.AutoSize = True
        Me.lblLucro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLucro.Location = New System.Drawing.Point(132, 66)
        Me.lblLucro.Name = "lblLucro"
        Me.lblLucro.Size = New System.Drawing.Size(52, 13)
        Me.lblLucro.TabIndex = 129
        Me.lblLucro.Text = "lblLucro"
        '
        'lblRentabilidade
        '
        Me.lblRentabilidade.AutoSize = True
        Me.lblRentabilidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRentabilidade.Location = New System.Drawing.Point(114, 91)
        Me.lblRentabilidade.Name = "lblRentabilidade"
        Me.lblRentabilidade.Size = New System.Drawing.Size(98, 13)
        Me.lblRentabilidade.TabIndex = 131
        Me.lblRentabilidade.Text = "lblRentabilidade"
        '
        'lblEstoqueTotal
        '
        Me.lblEstoqueTotal.AutoSize = True
        Me.lblEstoqueTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstoqueTotal.ForeColor = System.Drawing.Color.Maroon
        Me.lblEstoqueTotal.Location = New System.Drawing.Point(87, 39)
        Me.lblEstoqueTotal.Name = "lblEstoqueTotal"
        Me.lblEstoqueTotal.Size = New System.Drawing.Size(95, 13)
        Me.lblEstoqueTotal.TabIndex = 124
        Me.lblEstoqueTotal.Text = "lblEstoqueTotal"
        '
        'grbConsultar
        '
        Me.grbConsultar.Controls.Add(Me.lblIdItem)
        Me.grbConsultar.Controls.Add(Me.Label24)
        Me.grbConsultar.Controls.Add(Me.Label20)
        Me.grbConsultar.Controls.Add(Me.Label6)
        Me.grbConsultar.Controls.Add(Me.txtCodItem)
        Me.grbConsultar.Controls.Add(Me.cmbNomeItemLocal)
        Me.grbConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbConsultar.ForeColor = System.Drawing.Color.SteelBlue
        Me.grbConsultar.Location = New System.Drawing.Point(126, 47)
        Me.grbConsultar.Name = "grbConsultar"
        Me.grbConsultar.Size = New System.Drawing.Size(349, 100)
        Me.grbConsultar.TabIndex = 1
        Me.grbConsultar.TabStop = False
        Me.grbConsultar.Text = "Consultar Item pelo:"
        '
        'lblIdItem
        '
        Me.lblIdItem.AutoSize = True
        Me.lblIdItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdItem.ForeColor = System.Drawing.Color.Black
        Me.lblIdItem.Location = New System.Drawing.Point(83, 78)
        Me.lblIdItem.Name = "lblIdItem"
        Me.lblIdItem.Size = New System.Drawing.Size(42, 13)
        Me.lblIdItem.TabIndex = 159
        Me.lblIdItem.Text = "IdItem"
        Me.ToolTip1.SetToolTip(Me.lblIdItem, "Identificador único (IdItem) para cada registro na tabela Item, no banco de dados" & _
        ".")
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(9, 53)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 13)
        Me.Label24.TabIndex = 124
        Me.Label24.Text = "Nome :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(9, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 123
        Me.Label20.Text = "Código :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(9, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 158
        Me.Label6.Text = "Identificador:"
        '
        'txtCodItem
        '
        Me.txtCodItem.BackColor = System.Drawing.Color.White
        Me.txtCodItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodItem.Location = New System.Drawing.Point(65, 18)
        Me.txtCodItem.MaxLength = 20
        Me.txtCodItem.Name = "txtCodItem"
        Me.txtCodItem.Size = New System.Drawing.Size(266, 24)
        Me.txtCodItem.TabIndex = 2
        Me.txtCodItem.Text = "1234567890123"
        Me.ToolTip1.SetToolTip(Me.txtCodItem, "Consultar Item:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1. digite o Código do Item e pressione Enter;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "2. ou use o Leitor de Código de Barras;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'cmbNomeItemLocal
        '
        Me.cmbNomeItemLocal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbNomeItemLocal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbNomeItemLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNomeItemLocal.FormattingEnabled = True
        Me.cmbNomeItemLocal.Location = New System.Drawing.Point(65, 49)
        Me.cmbNomeItemLocal.Name = "cmbNomeItemLocal"
        Me.cmbNomeItemLocal.Size = New System.Drawing.Size(266, 21)
        Me.cmbNomeItemLocal.TabIndex = 157
        Me.ToolTip1.SetToolTip(Me.cmbNomeItemLocal, "Consultar Item:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1. Selecione o no" & _
        "me nesta caixa de texto ou na listagem abaixo.")
        '
        'pnlEditar
        '
        Me.pnlEditar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlEditar.Controls.Add(Me.txtNomeItemEditar)
        Me.pnlEditar.Controls.Add(Me.txtCodItemEditar)
        Me.pnlEditar.Controls.Add(Me.Label11)
        Me.pnlEditar.Controls.Add(Me.Label7)
        Me.pnlEditar.Controls.Add(Me.Label3)
        Me.pnlEditar.Controls.Add(Me.txtVUsaida)
        Me.pnlEditar.Location = New System.Drawing.Point(14, 191)
        Me.pnlEditar.Name = "pnlEditar"
        Me.pnlEditar.Size = New System.Drawing.Size(328, 122)
        Me.pnlEditar.TabIndex = 161
        '
        'txtNomeItemEditar
        '
        Me.txtNomeItemEditar.Location = New System.Drawing.Point(4, 58)
        Me.txtNomeItemEditar.MaxLength = 50
        Me.txtNomeItemEditar.Name = "txtNomeItemEditar"
        Me.txtNomeItemEditar.Size = New System.Drawing.Size(317, 20)
        Me.txtNomeItemEditar.TabIndex = 147
        '
        'txtCodItemEditar
        '
        Me.txtCodItemEditar.BackColor = System.Drawing.Color.White
        Me.txtCodItemEditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodItemEditar.Location = New System.Drawing.Point(92, 6)
        Me.txtCodItemEditar.MaxLength = 20
        Me.txtCodItemEditar.Name = "txtCodItemEditar"
        Me.txtCodItemEditar.Size = New System.Drawing.Size(229, 24)
        Me.txtCodItemEditar.TabIndex = 145
        Me.txtCodItemEditar.Text = "1234567890123"
        Me.ToolTip1.SetToolTip(Me.txtCodItemEditar, "Digite o Código do Item e pressione Enter ou use o Leitor de Código de Barras.")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 26)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Código do Item:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  (máx.20)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 13)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "Nome do Item:(máx.50)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 13)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Valor Unitário de Saída/Venda:"
        '
        'txtVUsaida
        '
        Me.txtVUsaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVUsaida.Location = New System.Drawing.Point(175, 88)
        Me.txtVUsaida.Name = "txtVUsaida"
        Me.txtVUsaida.Size = New System.Drawing.Size(146, 23)
        Me.txtVUsaida.TabIndex = 136
        Me.txtVUsaida.Text = "0,00"
        Me.txtVUsaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEditar
        '
        Me.lblEditar.AutoSize = True
        Me.lblEditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEditar.ForeColor = System.Drawing.Color.Maroon
        Me.lblEditar.Location = New System.Drawing.Point(233, 147)
        Me.lblEditar.Name = "lblEditar"
        Me.lblEditar.Size = New System.Drawing.Size(180, 17)
        Me.lblEditar.TabIndex = 160
        Me.lblEditar.Text = "Editar Item Selecionado"
        Me.lblEditar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEditar.Visible = False
        '
        'lblConsultar
        '
        Me.lblConsultar.AutoSize = True
        Me.lblConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsultar.ForeColor = System.Drawing.Color.Maroon
        Me.lblConsultar.Location = New System.Drawing.Point(233, 154)
        Me.lblConsultar.Name = "lblConsultar"
        Me.lblConsultar.Size = New System.Drawing.Size(117, 17)
        Me.lblConsultar.TabIndex = 159
        Me.lblConsultar.Text = "Consultar Itens"
        Me.lblConsultar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 380)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(558, 13)
        Me.Label8.TabIndex = 149
        Me.Label8.Text = "...Clique no cabeçalho da coluna para ordená-la."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label21.Location = New System.Drawing.Point(11, 161)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(217, 13)
        Me.Label21.TabIndex = 148
        Me.Label21.Text = "___________________________________"
        '
        'lblIncluir
        '
        Me.lblIncluir.AutoSize = True
        Me.lblIncluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncluir.ForeColor = System.Drawing.Color.Maroon
        Me.lblIncluir.Location = New System.Drawing.Point(233, 163)
        Me.lblIncluir.Name = "lblIncluir"
        Me.lblIncluir.Size = New System.Drawing.Size(222, 17)
        Me.lblIncluir.TabIndex = 146
        Me.lblIncluir.Text = "Incluir Novo Item no Cadastro"
        Me.lblIncluir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblIncluir.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(41, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(338, 17)
        Me.Label5.TabIndex = 142
        Me.Label5.Text = "Itens do Estoque - consultar, incluir  e  editar"
        '
        'btnSalvarItem
        '
        Me.btnSalvarItem.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvarItem.Enabled = False
        Me.btnSalvarItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarItem.Location = New System.Drawing.Point(433, 326)
        Me.btnSalvarItem.Name = "btnSalvarItem"
        Me.btnSalvarItem.Size = New System.Drawing.Size(92, 47)
        Me.btnSalvarItem.TabIndex = 112
        Me.btnSalvarItem.Text = "&Salvar no Estoque"
        Me.ToolTip1.SetToolTip(Me.btnSalvarItem, "Atualiza imediatamente o banco de dados com o item alterado ou incluído.")
        Me.btnSalvarItem.UseVisualStyleBackColor = False
        '
        'btnNovoItem
        '
        Me.btnNovoItem.BackColor = System.Drawing.Color.Transparent
        Me.btnNovoItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovoItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovoItem.Location = New System.Drawing.Point(174, 338)
        Me.btnNovoItem.Name = "btnNovoItem"
        Me.btnNovoItem.Size = New System.Drawing.Size(92, 28)
        Me.btnNovoItem.TabIndex = 114
        Me.btnNovoItem.Text = " &Novo Item"
        Me.ToolTip1.SetToolTip(Me.btnNovoItem, "Permite a inclusão de NOVO item no cadastro.")
        Me.btnNovoItem.UseVisualStyleBackColor = False
        '
        'btnExcluirItem
        '
        Me.btnExcluirItem.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExcluirItem.Enabled = False
        Me.btnExcluirItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirItem.Location = New System.Drawing.Point(47, 338)
        Me.btnExcluirItem.Name = "btnExcluirItem"
        Me.btnExcluirItem.Size = New System.Drawing.Size(92, 28)
        Me.btnExcluirItem.TabIndex = 115
        Me.btnExcluirItem.Text = "E&xcluir"
        Me.ToolTip1.SetToolTip(Me.btnExcluirItem, "Excluir do cadastro o item selecionado.")
        Me.btnExcluirItem.UseVisualStyleBackColor = False
        '
        'frmItemEstoque
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(938, 662)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmItemEstoque"
        Me.Text = "EstoqueCupom  *  Edição dos itens do estoque..."
        Me.pnlMain.ResumeLayout(False)
        Me.pnlDown.ResumeLayout(False)
        CType(Me.dGridItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUp.ResumeLayout(False)
        Me.pnlUpDireito.ResumeLayout(False)
        Me.pnlUpDir_left.ResumeLayout(False)
        Me.pnlUpDir_left.PerformLayout()
        Me.pnlComplementar.ResumeLayout(False)
        Me.pnlComplementar.PerformLayout()
        CType(Me.picEstoqueMaximo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEstoqueMinimo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEditarMain.ResumeLayout(False)
        Me.pnlEditarMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grbConsultar.ResumeLayout(False)
        Me.grbConsultar.PerformLayout()
        Me.pnlEditar.ResumeLayout(False)
        Me.pnlEditar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
