Partial Class frmCupomE
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCupomE))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNovo = New System.Windows.Forms.Button()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.lblLinha2 = New System.Windows.Forms.Label()
        Me.lblVUentrada = New System.Windows.Forms.Label()
        Me.pnlEditar = New System.Windows.Forms.Panel()
        Me.txtValorUnitarioX = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblLinha = New System.Windows.Forms.Label()
        Me.txtNomeItem = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtValorTotal = New System.Windows.Forms.TextBox()
        Me.lblTotalCupomEntrada = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtQuantidade = New System.Windows.Forms.TextBox()
        Me.txtCodItem = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PrintDocumentCupom = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialogCupom = New System.Windows.Forms.PrintPreviewDialog()
        Me.pnlCupomEditar = New System.Windows.Forms.Panel()
        Me.tstMain = New System.Windows.Forms.ToolStrip()
        Me.tstSair = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSeparador3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstAbrir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstNovo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSeparador2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstConsultar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstCancelar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSeparador = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstImprimir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstConfigurar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSeparador7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstFinalizar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.txtCupom = New System.Windows.Forms.TextBox()
        Me.pnlCliente = New System.Windows.Forms.Panel()
        Me.pnlCupom = New System.Windows.Forms.Panel()
        Me.dgvCupomEntrada = New System.Windows.Forms.DataGridView()
        Me.pnlEditar.SuspendLayout()
        Me.pnlCupomEditar.SuspendLayout()
        Me.tstMain.SuspendLayout()
        Me.pnlCliente.SuspendLayout()
        Me.pnlCupom.SuspendLayout()
        CType(Me.dgvCupomEntrada, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNovo
        '
        Me.btnNovo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovo.Location = New System.Drawing.Point(121, 292)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.Size = New System.Drawing.Size(97, 28)
        Me.btnNovo.TabIndex = 156
        Me.btnNovo.Text = "&Novo Item"
        Me.ToolTip1.SetToolTip(Me.btnNovo, "Exclui o item selecionado.")
        Me.btnNovo.UseVisualStyleBackColor = True
        '
        'btnSalvar
        '
        Me.btnSalvar.Enabled = False
        Me.btnSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar.Location = New System.Drawing.Point(244, 286)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(97, 37)
        Me.btnSalvar.TabIndex = 4
        Me.btnSalvar.Text = "&Salvar Item"
        Me.ToolTip1.SetToolTip(Me.btnSalvar, "Salva o item no cupom - o estoque ainda NÃO é atualizado.  O ícone F8-Finalizar a" & _
        "tualiza o estoque e encerra o cupom.")
        Me.btnSalvar.UseVisualStyleBackColor = True
        '
        'btnExcluir
        '
        Me.btnExcluir.Enabled = False
        Me.btnExcluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.Location = New System.Drawing.Point(13, 292)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(97, 28)
        Me.btnExcluir.TabIndex = 150
        Me.btnExcluir.Text = "&Excluir Item"
        Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o item selecionado.")
        Me.btnExcluir.UseVisualStyleBackColor = True
        '
        'lblLinha2
        '
        Me.lblLinha2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinha2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinha2.ForeColor = System.Drawing.Color.LightGray
        Me.lblLinha2.Location = New System.Drawing.Point(1, 453)
        Me.lblLinha2.Name = "lblLinha2"
        Me.lblLinha2.Size = New System.Drawing.Size(350, 2)
        Me.lblLinha2.TabIndex = 158
        '
        'lblVUentrada
        '
        Me.lblVUentrada.AutoSize = True
        Me.lblVUentrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVUentrada.Location = New System.Drawing.Point(20, 157)
        Me.lblVUentrada.Name = "lblVUentrada"
        Me.lblVUentrada.Size = New System.Drawing.Size(90, 17)
        Me.lblVUentrada.TabIndex = 157
        Me.lblVUentrada.Text = "lblVUentrada"
        Me.lblVUentrada.Visible = False
        '
        'pnlEditar
        '
        Me.pnlEditar.BackColor = System.Drawing.Color.White
        Me.pnlEditar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlEditar.Controls.Add(Me.txtValorUnitarioX)
        Me.pnlEditar.Controls.Add(Me.Label2)
        Me.pnlEditar.Controls.Add(Me.lblLinha2)
        Me.pnlEditar.Controls.Add(Me.lblVUentrada)
        Me.pnlEditar.Controls.Add(Me.btnNovo)
        Me.pnlEditar.Controls.Add(Me.lblLinha)
        Me.pnlEditar.Controls.Add(Me.btnSalvar)
        Me.pnlEditar.Controls.Add(Me.btnExcluir)
        Me.pnlEditar.Controls.Add(Me.txtNomeItem)
        Me.pnlEditar.Controls.Add(Me.Label1)
        Me.pnlEditar.Controls.Add(Me.txtValorTotal)
        Me.pnlEditar.Controls.Add(Me.lblTotalCupomEntrada)
        Me.pnlEditar.Controls.Add(Me.Label3)
        Me.pnlEditar.Controls.Add(Me.Label26)
        Me.pnlEditar.Controls.Add(Me.txtQuantidade)
        Me.pnlEditar.Controls.Add(Me.txtCodItem)
        Me.pnlEditar.Controls.Add(Me.Label5)
        Me.pnlEditar.Controls.Add(Me.Label11)
        Me.pnlEditar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditar.Location = New System.Drawing.Point(10, 10)
        Me.pnlEditar.Name = "pnlEditar"
        Me.pnlEditar.Size = New System.Drawing.Size(360, 518)
        Me.pnlEditar.TabIndex = 0
        '
        'txtValorUnitarioX
        '
        Me.txtValorUnitarioX.BackColor = System.Drawing.Color.White
        Me.txtValorUnitarioX.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorUnitarioX.Location = New System.Drawing.Point(235, 151)
        Me.txtValorUnitarioX.Name = "txtValorUnitarioX"
        Me.txtValorUnitarioX.ReadOnly = True
        Me.txtValorUnitarioX.Size = New System.Drawing.Size(92, 29)
        Me.txtValorUnitarioX.TabIndex = 160
        Me.txtValorUnitarioX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(60, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 20)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "ENTRADAS para o Estoque"
        '
        'lblLinha
        '
        Me.lblLinha.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinha.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinha.Location = New System.Drawing.Point(2, 349)
        Me.lblLinha.Name = "lblLinha"
        Me.lblLinha.Size = New System.Drawing.Size(350, 2)
        Me.lblLinha.TabIndex = 155
        '
        'txtNomeItem
        '
        Me.txtNomeItem.BackColor = System.Drawing.Color.White
        Me.txtNomeItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNomeItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeItem.Location = New System.Drawing.Point(13, 111)
        Me.txtNomeItem.Name = "txtNomeItem"
        Me.txtNomeItem.ReadOnly = True
        Me.txtNomeItem.Size = New System.Drawing.Size(314, 19)
        Me.txtNomeItem.TabIndex = 145
        Me.txtNomeItem.TabStop = False
        Me.txtNomeItem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(14, 392)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 20)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "Total das Entradas:"
        '
        'txtValorTotal
        '
        Me.txtValorTotal.BackColor = System.Drawing.Color.White
        Me.txtValorTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorTotal.Location = New System.Drawing.Point(193, 234)
        Me.txtValorTotal.Name = "txtValorTotal"
        Me.txtValorTotal.ReadOnly = True
        Me.txtValorTotal.Size = New System.Drawing.Size(134, 29)
        Me.txtValorTotal.TabIndex = 149
        Me.txtValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalCupomEntrada
        '
        Me.lblTotalCupomEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCupomEntrada.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTotalCupomEntrada.Location = New System.Drawing.Point(192, 391)
        Me.lblTotalCupomEntrada.Name = "lblTotalCupomEntrada"
        Me.lblTotalCupomEntrada.Size = New System.Drawing.Size(149, 24)
        Me.lblTotalCupomEntrada.TabIndex = 148
        Me.lblTotalCupomEntrada.Text = "0,00"
        Me.lblTotalCupomEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(131, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 17)
        Me.Label3.TabIndex = 138
        Me.Label3.Text = "Valor Unitário:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(165, 197)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(86, 17)
        Me.Label26.TabIndex = 140
        Me.Label26.Text = "Quantidade:"
        '
        'txtQuantidade
        '
        Me.txtQuantidade.BackColor = System.Drawing.Color.White
        Me.txtQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuantidade.Location = New System.Drawing.Point(254, 193)
        Me.txtQuantidade.MaxLength = 5
        Me.txtQuantidade.Name = "txtQuantidade"
        Me.txtQuantidade.Size = New System.Drawing.Size(73, 29)
        Me.txtQuantidade.TabIndex = 3
        Me.txtQuantidade.Text = "1"
        Me.txtQuantidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCodItem
        '
        Me.txtCodItem.BackColor = System.Drawing.Color.White
        Me.txtCodItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodItem.Location = New System.Drawing.Point(95, 70)
        Me.txtCodItem.MaxLength = 15
        Me.txtCodItem.Name = "txtCodItem"
        Me.txtCodItem.Size = New System.Drawing.Size(232, 26)
        Me.txtCodItem.TabIndex = 1
        Me.txtCodItem.Text = "1234567890123"
        Me.txtCodItem.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(72, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 20)
        Me.Label5.TabIndex = 139
        Me.Label5.Text = "Total do item:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(96, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(228, 17)
        Me.Label11.TabIndex = 141
        Me.Label11.Text = "Código do Item / Código de Barras:"
        '
        'PrintPreviewDialogCupom
        '
        Me.PrintPreviewDialogCupom.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialogCupom.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialogCupom.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialogCupom.Document = Me.PrintDocumentCupom
        Me.PrintPreviewDialogCupom.Enabled = True
        Me.PrintPreviewDialogCupom.Icon = CType(resources.GetObject("PrintPreviewDialogCupom.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialogCupom.Name = "PrintPreviewDialogCupom"
        Me.PrintPreviewDialogCupom.Visible = False
        '
        'pnlCupomEditar
        '
        Me.pnlCupomEditar.BackColor = System.Drawing.Color.DarkGray
        Me.pnlCupomEditar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCupomEditar.Controls.Add(Me.pnlEditar)
        Me.pnlCupomEditar.Controls.Add(Me.tstMain)
        Me.pnlCupomEditar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCupomEditar.Location = New System.Drawing.Point(472, 10)
        Me.pnlCupomEditar.Name = "pnlCupomEditar"
        Me.pnlCupomEditar.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlCupomEditar.Size = New System.Drawing.Size(493, 542)
        Me.pnlCupomEditar.TabIndex = 3
        '
        'tstMain
        '
        Me.tstMain.BackColor = System.Drawing.Color.Azure
        Me.tstMain.Dock = System.Windows.Forms.DockStyle.Right
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstSair, Me.ToolStripSeparator9, Me.tstSeparador3, Me.ToolStripSeparator10, Me.tstAbrir, Me.ToolStripSeparator5, Me.tstNovo, Me.ToolStripSeparator6, Me.tstSeparador2, Me.ToolStripSeparator3, Me.tstConsultar, Me.ToolStripSeparator2, Me.tstCancelar, Me.ToolStripSeparator1, Me.tstSeparador, Me.ToolStripSeparator8, Me.tstImprimir, Me.ToolStripSeparator7, Me.tstConfigurar, Me.ToolStripSeparator4, Me.tstSeparador7, Me.ToolStripSeparator11, Me.tstFinalizar, Me.ToolStripSeparator12})
        Me.tstMain.Location = New System.Drawing.Point(370, 10)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.Size = New System.Drawing.Size(109, 518)
        Me.tstMain.TabIndex = 0
        Me.tstMain.Text = "ToolStrip1"
        '
        'tstSair
        '
        Me.tstSair.Image = CType(resources.GetObject("tstSair.Image"), System.Drawing.Image)
        Me.tstSair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSair.Name = "tstSair"
        Me.tstSair.Size = New System.Drawing.Size(106, 35)
        Me.tstSair.Text = "Sai&r"
        Me.tstSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(106, 6)
        '
        'tstSeparador3
        '
        Me.tstSeparador3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador3.Image = CType(resources.GetObject("tstSeparador3.Image"), System.Drawing.Image)
        Me.tstSeparador3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador3.Name = "tstSeparador3"
        Me.tstSeparador3.Size = New System.Drawing.Size(106, 4)
        Me.tstSeparador3.Text = " "
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(106, 6)
        '
        'tstAbrir
        '
        Me.tstAbrir.Enabled = False
        Me.tstAbrir.Image = CType(resources.GetObject("tstAbrir.Image"), System.Drawing.Image)
        Me.tstAbrir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstAbrir.Name = "tstAbrir"
        Me.tstAbrir.Size = New System.Drawing.Size(106, 35)
        Me.tstAbrir.Text = "&Abrir Cupom"
        Me.tstAbrir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstAbrir.ToolTipText = "Abrir Cupom já existente."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(106, 6)
        '
        'tstNovo
        '
        Me.tstNovo.Enabled = False
        Me.tstNovo.Image = CType(resources.GetObject("tstNovo.Image"), System.Drawing.Image)
        Me.tstNovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstNovo.Name = "tstNovo"
        Me.tstNovo.Size = New System.Drawing.Size(106, 35)
        Me.tstNovo.Text = "No&vo Cupom"
        Me.tstNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstNovo.ToolTipText = "Iniciar Novo Cupom"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(106, 6)
        '
        'tstSeparador2
        '
        Me.tstSeparador2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador2.Image = CType(resources.GetObject("tstSeparador2.Image"), System.Drawing.Image)
        Me.tstSeparador2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador2.Name = "tstSeparador2"
        Me.tstSeparador2.Size = New System.Drawing.Size(106, 4)
        Me.tstSeparador2.Text = " "
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(106, 6)
        '
        'tstConsultar
        '
        Me.tstConsultar.Image = CType(resources.GetObject("tstConsultar.Image"), System.Drawing.Image)
        Me.tstConsultar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstConsultar.Name = "tstConsultar"
        Me.tstConsultar.Size = New System.Drawing.Size(106, 35)
        Me.tstConsultar.Text = "Consultar &Itens"
        Me.tstConsultar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstConsultar.ToolTipText = "Consultar lista de itens do estoque."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(106, 6)
        '
        'tstCancelar
        '
        Me.tstCancelar.Enabled = False
        Me.tstCancelar.Image = CType(resources.GetObject("tstCancelar.Image"), System.Drawing.Image)
        Me.tstCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstCancelar.Name = "tstCancelar"
        Me.tstCancelar.Size = New System.Drawing.Size(106, 35)
        Me.tstCancelar.Text = "&Cancelar Cupom"
        Me.tstCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstCancelar.ToolTipText = "Cancelar o cupom em edição."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(106, 6)
        '
        'tstSeparador
        '
        Me.tstSeparador.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador.Image = CType(resources.GetObject("tstSeparador.Image"), System.Drawing.Image)
        Me.tstSeparador.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador.Name = "tstSeparador"
        Me.tstSeparador.Size = New System.Drawing.Size(106, 4)
        Me.tstSeparador.Text = " "
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(106, 6)
        '
        'tstImprimir
        '
        Me.tstImprimir.Enabled = False
        Me.tstImprimir.Image = CType(resources.GetObject("tstImprimir.Image"), System.Drawing.Image)
        Me.tstImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstImprimir.Name = "tstImprimir"
        Me.tstImprimir.Size = New System.Drawing.Size(106, 35)
        Me.tstImprimir.Text = "Im&primir"
        Me.tstImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstImprimir.ToolTipText = "Imprimir o cupom aberto."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(106, 6)
        '
        'tstConfigurar
        '
        Me.tstConfigurar.Enabled = False
        Me.tstConfigurar.Image = CType(resources.GetObject("tstConfigurar.Image"), System.Drawing.Image)
        Me.tstConfigurar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstConfigurar.Name = "tstConfigurar"
        Me.tstConfigurar.Size = New System.Drawing.Size(106, 35)
        Me.tstConfigurar.Text = "C&onfig.Impressora"
        Me.tstConfigurar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstConfigurar.ToolTipText = "Configurar a impressora."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(106, 6)
        '
        'tstSeparador7
        '
        Me.tstSeparador7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador7.Image = CType(resources.GetObject("tstSeparador7.Image"), System.Drawing.Image)
        Me.tstSeparador7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador7.Name = "tstSeparador7"
        Me.tstSeparador7.Size = New System.Drawing.Size(106, 4)
        Me.tstSeparador7.Text = " "
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(106, 6)
        '
        'tstFinalizar
        '
        Me.tstFinalizar.Enabled = False
        Me.tstFinalizar.Image = CType(resources.GetObject("tstFinalizar.Image"), System.Drawing.Image)
        Me.tstFinalizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstFinalizar.Name = "tstFinalizar"
        Me.tstFinalizar.Size = New System.Drawing.Size(106, 35)
        Me.tstFinalizar.Text = "&Finalizar Cupom"
        Me.tstFinalizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstFinalizar.ToolTipText = "Finalizar o cupom, atualiza o estoque e grava os lançamentos."
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(106, 6)
        '
        'txtCliente
        '
        Me.txtCliente.BackColor = System.Drawing.Color.Azure
        Me.txtCliente.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCliente.Location = New System.Drawing.Point(17, 3)
        Me.txtCliente.MaxLength = 30
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Size = New System.Drawing.Size(336, 23)
        Me.txtCliente.TabIndex = 159
        Me.txtCliente.Text = "Fornecedor - diversos..."
        '
        'txtCupom
        '
        Me.txtCupom.BackColor = System.Drawing.Color.Azure
        Me.txtCupom.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCupom.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCupom.Location = New System.Drawing.Point(10, 10)
        Me.txtCupom.Multiline = True
        Me.txtCupom.Name = "txtCupom"
        Me.txtCupom.ReadOnly = True
        Me.txtCupom.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCupom.Size = New System.Drawing.Size(438, 66)
        Me.txtCupom.TabIndex = 146
        '
        'pnlCliente
        '
        Me.pnlCliente.BackColor = System.Drawing.Color.Azure
        Me.pnlCliente.Controls.Add(Me.txtCliente)
        Me.pnlCliente.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCliente.Location = New System.Drawing.Point(10, 76)
        Me.pnlCliente.Name = "pnlCliente"
        Me.pnlCliente.Size = New System.Drawing.Size(438, 31)
        Me.pnlCliente.TabIndex = 160
        '
        'pnlCupom
        '
        Me.pnlCupom.BackColor = System.Drawing.Color.DarkGray
        Me.pnlCupom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCupom.Controls.Add(Me.dgvCupomEntrada)
        Me.pnlCupom.Controls.Add(Me.pnlCliente)
        Me.pnlCupom.Controls.Add(Me.txtCupom)
        Me.pnlCupom.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCupom.Location = New System.Drawing.Point(10, 10)
        Me.pnlCupom.Name = "pnlCupom"
        Me.pnlCupom.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlCupom.Size = New System.Drawing.Size(462, 542)
        Me.pnlCupom.TabIndex = 4
        '
        'dgvCupomEntrada
        '
        Me.dgvCupomEntrada.AllowUserToAddRows = False
        Me.dgvCupomEntrada.BackgroundColor = System.Drawing.Color.Azure
        Me.dgvCupomEntrada.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCupomEntrada.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCupomEntrada.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCupomEntrada.Location = New System.Drawing.Point(10, 107)
        Me.dgvCupomEntrada.MultiSelect = False
        Me.dgvCupomEntrada.Name = "dgvCupomEntrada"
        Me.dgvCupomEntrada.ReadOnly = True
        Me.dgvCupomEntrada.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCupomEntrada.Size = New System.Drawing.Size(438, 421)
        Me.dgvCupomEntrada.TabIndex = 161
        '
        'frmCupomE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkBlue
        Me.ClientSize = New System.Drawing.Size(975, 562)
        Me.Controls.Add(Me.pnlCupomEditar)
        Me.Controls.Add(Me.pnlCupom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(991, 600)
        Me.Name = "frmCupomE"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom  -  entradas de itens para o estoque..."
        Me.pnlEditar.ResumeLayout(False)
        Me.pnlEditar.PerformLayout()
        Me.pnlCupomEditar.ResumeLayout(False)
        Me.pnlCupomEditar.PerformLayout()
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.pnlCliente.ResumeLayout(False)
        Me.pnlCliente.PerformLayout()
        Me.pnlCupom.ResumeLayout(False)
        Me.pnlCupom.PerformLayout()
        CType(Me.dgvCupomEntrada, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
