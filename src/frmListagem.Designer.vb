Partial Class frmListagem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListagem))
        Me.tstMain = New System.Windows.Forms.ToolStrip
        Me.tstItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tstEntrada = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tstSaida = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tstES = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tstFornecedor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tstUnidade = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tstAjuda = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tstFechar = New System.Windows.Forms.ToolStripButton
        Me.pnlTitulo = New System.Windows.Forms.Panel
        Me.grTitulo = New System.Windows.Forms.GroupBox
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.grES = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTotalES = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblTotalSS = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblTotalEE = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnListarES = New System.Windows.Forms.Button
        Me.txtDiaInicialES = New System.Windows.Forms.MaskedTextBox
        Me.txtDiaFinalES = New System.Windows.Forms.MaskedTextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.grItemEntrada = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTotalEntradas = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnListarEntradas = New System.Windows.Forms.Button
        Me.txtDiaInicialEntrada = New System.Windows.Forms.MaskedTextBox
        Me.txtDiaFinalEntrada = New System.Windows.Forms.MaskedTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.grItemSaida = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTotalSaida = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnListarSaida = New System.Windows.Forms.Button
        Me.txtDiaInicialSaida = New System.Windows.Forms.MaskedTextBox
        Me.txtDiaFinalSaida = New System.Windows.Forms.MaskedTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlDicas = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlItemSelecionar = New System.Windows.Forms.Panel
        Me.chk13 = New System.Windows.Forms.CheckBox
        Me.chk12 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chk10 = New System.Windows.Forms.CheckBox
        Me.chk9 = New System.Windows.Forms.CheckBox
        Me.chk8 = New System.Windows.Forms.CheckBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.chkTudo = New System.Windows.Forms.CheckBox
        Me.btnListarItem = New System.Windows.Forms.Button
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.pnlDown = New System.Windows.Forms.Panel
        Me.rpvECU = New Microsoft.Reporting.WinForms.ReportViewer
        Me.dgvPrint = New System.Windows.Forms.DataGridView
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument
        Me.PrintDocument5 = New System.Drawing.Printing.PrintDocument
        Me.tstMain.SuspendLayout()
        Me.pnlTitulo.SuspendLayout()
        Me.grTitulo.SuspendLayout()
        Me.grES.SuspendLayout()
        Me.grItemEntrada.SuspendLayout()
        Me.grItemSaida.SuspendLayout()
        Me.pnlDicas.SuspendLayout()
        Me.pnlItemSelecionar.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.pnlDown.SuspendLayout()
        CType(Me.dgvPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tstMain
        '
        Me.tstMain.BackColor = System.Drawing.Color.Silver
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstItem, Me.ToolStripSeparator1, Me.tstEntrada, Me.ToolStripSeparator6, Me.tstSaida, Me.ToolStripSeparator2, Me.tstES, Me.ToolStripSeparator7, Me.tstFornecedor, Me.ToolStripSeparator5, Me.tstUnidade, Me.ToolStripSeparator3, Me.ToolStripSeparator8, Me.tstAjuda, Me.ToolStripSeparator4, Me.tstFechar})
        Me.tstMain.Location = New System.Drawing.Point(0, 0)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.Size = New System.Drawing.Size(934, 38)
        Me.tstMain.TabIndex = 14
        Me.tstMain.Text = "ToolStrip1"
        '
        'tstItem
        '
        Me.tstItem.Image = CType(resources.GetObject("tstItem.Image"), System.Drawing.Image)
        Me.tstItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstItem.Name = "tstItem"
        Me.tstItem.Size = New System.Drawing.Size(48, 35)
        Me.tstItem.Text = "  Itens  "
        Me.tstItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstItem.ToolTipText = "Listagem de todos os  Itens  do estoque."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'tstEntrada
        '
        Me.tstEntrada.Image = CType(resources.GetObject("tstEntrada.Image"), System.Drawing.Image)
        Me.tstEntrada.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstEntrada.Name = "tstEntrada"
        Me.tstEntrada.Size = New System.Drawing.Size(87, 35)
        Me.tstEntrada.Text = "Itens: Entradas"
        Me.tstEntrada.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstEntrada.ToolTipText = "ENTRADAS no período. Quantidade e o valor total das entradas de cada item, confor" & _
            "me o período selecionado."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 38)
        '
        'tstSaida
        '
        Me.tstSaida.Image = CType(resources.GetObject("tstSaida.Image"), System.Drawing.Image)
        Me.tstSaida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSaida.Name = "tstSaida"
        Me.tstSaida.Size = New System.Drawing.Size(75, 35)
        Me.tstSaida.Text = "Itens: Saídas"
        Me.tstSaida.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstSaida.ToolTipText = "SAÍDAS no período. Quantidade e o valor total das saídas de cada item, conforme o" & _
            " período selecionado."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'tstES
        '
        Me.tstES.Image = CType(resources.GetObject("tstES.Image"), System.Drawing.Image)
        Me.tstES.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstES.Name = "tstES"
        Me.tstES.Size = New System.Drawing.Size(100, 35)
        Me.tstES.Text = "Entradas - Saídas"
        Me.tstES.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstES.ToolTipText = "Diferença entre as Entradas e as Saídas de cada Item."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 38)
        '
        'tstFornecedor
        '
        Me.tstFornecedor.Image = CType(resources.GetObject("tstFornecedor.Image"), System.Drawing.Image)
        Me.tstFornecedor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstFornecedor.Name = "tstFornecedor"
        Me.tstFornecedor.Size = New System.Drawing.Size(82, 35)
        Me.tstFornecedor.Text = "Fornecedores"
        Me.tstFornecedor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstFornecedor.ToolTipText = "Fornecedores cadastrados."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 38)
        '
        'tstUnidade
        '
        Me.tstUnidade.Image = CType(resources.GetObject("tstUnidade.Image"), System.Drawing.Image)
        Me.tstUnidade.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstUnidade.Name = "tstUnidade"
        Me.tstUnidade.Size = New System.Drawing.Size(60, 35)
        Me.tstUnidade.Text = "Unidades"
        Me.tstUnidade.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstUnidade.ToolTipText = "Unidades cadastradas."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 38)
        '
        'tstAjuda
        '
        Me.tstAjuda.Image = CType(resources.GetObject("tstAjuda.Image"), System.Drawing.Image)
        Me.tstAjuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstAjuda.Name = "tstAjuda"
        Me.tstAjuda.Size = New System.Drawing.Size(48, 35)
        Me.tstAjuda.Text = " Ajuda "
        Me.tstAjuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
        '
        'tstFechar
        '
        Me.tstFechar.Image = CType(resources.GetObject("tstFechar.Image"), System.Drawing.Image)
        Me.tstFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstFechar.Name = "tstFechar"
        Me.tstFechar.Size = New System.Drawing.Size(52, 35)
        Me.tstFechar.Text = " Fechar "
        Me.tstFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstFechar.ToolTipText = "Fechar a janela."
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlTitulo.Controls.Add(Me.grTitulo)
        Me.pnlTitulo.Controls.Add(Me.grES)
        Me.pnlTitulo.Controls.Add(Me.grItemEntrada)
        Me.pnlTitulo.Controls.Add(Me.grItemSaida)
        Me.pnlTitulo.Controls.Add(Me.Label6)
        Me.pnlTitulo.Controls.Add(Me.pnlDicas)
        Me.pnlTitulo.Controls.Add(Me.Label4)
        Me.pnlTitulo.Controls.Add(Me.pnlItemSelecionar)
        Me.pnlTitulo.Controls.Add(Me.pnlButton)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Location = New System.Drawing.Point(0, 38)
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(934, 164)
        Me.pnlTitulo.TabIndex = 15
        '
        'grTitulo
        '
        Me.grTitulo.Controls.Add(Me.lblTitulo)
        Me.grTitulo.Location = New System.Drawing.Point(124, 101)
        Me.grTitulo.Name = "grTitulo"
        Me.grTitulo.Size = New System.Drawing.Size(576, 62)
        Me.grTitulo.TabIndex = 37
        Me.grTitulo.TabStop = False
        Me.grTitulo.Visible = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(205, 33)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(52, 13)
        Me.lblTitulo.TabIndex = 28
        Me.lblTitulo.Text = "lblTitulo"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grES
        '
        Me.grES.Controls.Add(Me.Label5)
        Me.grES.Controls.Add(Me.lblTotalES)
        Me.grES.Controls.Add(Me.Label19)
        Me.grES.Controls.Add(Me.lblTotalSS)
        Me.grES.Controls.Add(Me.Label21)
        Me.grES.Controls.Add(Me.lblTotalEE)
        Me.grES.Controls.Add(Me.Label23)
        Me.grES.Controls.Add(Me.btnListarES)
        Me.grES.Controls.Add(Me.txtDiaInicialES)
        Me.grES.Controls.Add(Me.txtDiaFinalES)
        Me.grES.Controls.Add(Me.Label24)
        Me.grES.Controls.Add(Me.Label25)
        Me.grES.Location = New System.Drawing.Point(100, 85)
        Me.grES.Name = "grES"
        Me.grES.Size = New System.Drawing.Size(576, 62)
        Me.grES.TabIndex = 36
        Me.grES.TabStop = False
        Me.grES.Text = "Selecione o Período:"
        Me.grES.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(430, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "ENTRADAS - SAÍDAS"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalES
        '
        Me.lblTotalES.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalES.Location = New System.Drawing.Point(306, 46)
        Me.lblTotalES.Name = "lblTotalES"
        Me.lblTotalES.Size = New System.Drawing.Size(104, 13)
        Me.lblTotalES.TabIndex = 27
        Me.lblTotalES.Text = "lblTotalES"
        Me.lblTotalES.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(247, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Diferença:"
        '
        'lblTotalSS
        '
        Me.lblTotalSS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSS.Location = New System.Drawing.Point(306, 28)
        Me.lblTotalSS.Name = "lblTotalSS"
        Me.lblTotalSS.Size = New System.Drawing.Size(104, 13)
        Me.lblTotalSS.TabIndex = 25
        Me.lblTotalSS.Text = "lblTotalSS"
        Me.lblTotalSS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(259, 27)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 13)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "Saídas:"
        '
        'lblTotalEE
        '
        Me.lblTotalEE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEE.Location = New System.Drawing.Point(306, 10)
        Me.lblTotalEE.Name = "lblTotalEE"
        Me.lblTotalEE.Size = New System.Drawing.Size(104, 13)
        Me.lblTotalEE.TabIndex = 23
        Me.lblTotalEE.Text = "lblTotalEE"
        Me.lblTotalEE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(251, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 13)
        Me.Label23.TabIndex = 22
        Me.Label23.Text = "Entradas:"
        '
        'btnListarES
        '
        Me.btnListarES.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListarES.Location = New System.Drawing.Point(451, 29)
        Me.btnListarES.Name = "btnListarES"
        Me.btnListarES.Size = New System.Drawing.Size(96, 28)
        Me.btnListarES.TabIndex = 19
        Me.btnListarES.Text = "Listar E/S"
        Me.btnListarES.UseVisualStyleBackColor = True
        '
        'txtDiaInicialES
        '
        Me.txtDiaInicialES.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaInicialES.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaInicialES.Location = New System.Drawing.Point(8, 31)
        Me.txtDiaInicialES.Mask = "00/00/0000"
        Me.txtDiaInicialES.Name = "txtDiaInicialES"
        Me.txtDiaInicialES.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaInicialES.Size = New System.Drawing.Size(95, 23)
        Me.txtDiaInicialES.TabIndex = 12
        Me.txtDiaInicialES.ValidatingType = GetType(Date)
        '
        'txtDiaFinalES
        '
        Me.txtDiaFinalES.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaFinalES.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaFinalES.Location = New System.Drawing.Point(122, 31)
        Me.txtDiaFinalES.Mask = "00/00/0000"
        Me.txtDiaFinalES.Name = "txtDiaFinalES"
        Me.txtDiaFinalES.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaFinalES.Size = New System.Drawing.Size(95, 23)
        Me.txtDiaFinalES.TabIndex = 11
        Me.txtDiaFinalES.ValidatingType = GetType(Date)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 15)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 13)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Inicial: "
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(126, 14)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(35, 13)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "Final: "
        '
        'grItemEntrada
        '
        Me.grItemEntrada.Controls.Add(Me.Label3)
        Me.grItemEntrada.Controls.Add(Me.lblTotalEntradas)
        Me.grItemEntrada.Controls.Add(Me.Label2)
        Me.grItemEntrada.Controls.Add(Me.btnListarEntradas)
        Me.grItemEntrada.Controls.Add(Me.txtDiaInicialEntrada)
        Me.grItemEntrada.Controls.Add(Me.txtDiaFinalEntrada)
        Me.grItemEntrada.Controls.Add(Me.Label14)
        Me.grItemEntrada.Controls.Add(Me.Label16)
        Me.grItemEntrada.Location = New System.Drawing.Point(79, 71)
        Me.grItemEntrada.Name = "grItemEntrada"
        Me.grItemEntrada.Size = New System.Drawing.Size(576, 62)
        Me.grItemEntrada.TabIndex = 35
        Me.grItemEntrada.TabStop = False
        Me.grItemEntrada.Text = "Selecione o Período:  Entradas"
        Me.grItemEntrada.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(256, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "ENTRADAS"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalEntradas
        '
        Me.lblTotalEntradas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEntradas.Location = New System.Drawing.Point(304, 39)
        Me.lblTotalEntradas.Name = "lblTotalEntradas"
        Me.lblTotalEntradas.Size = New System.Drawing.Size(104, 13)
        Me.lblTotalEntradas.TabIndex = 27
        Me.lblTotalEntradas.Text = "lblTotalEntradas"
        Me.lblTotalEntradas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(254, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Total...:"
        '
        'btnListarEntradas
        '
        Me.btnListarEntradas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListarEntradas.Location = New System.Drawing.Point(464, 29)
        Me.btnListarEntradas.Name = "btnListarEntradas"
        Me.btnListarEntradas.Size = New System.Drawing.Size(106, 28)
        Me.btnListarEntradas.TabIndex = 19
        Me.btnListarEntradas.Text = "Listar Entradas"
        Me.btnListarEntradas.UseVisualStyleBackColor = True
        '
        'txtDiaInicialEntrada
        '
        Me.txtDiaInicialEntrada.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaInicialEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaInicialEntrada.Location = New System.Drawing.Point(8, 31)
        Me.txtDiaInicialEntrada.Mask = "00/00/0000"
        Me.txtDiaInicialEntrada.Name = "txtDiaInicialEntrada"
        Me.txtDiaInicialEntrada.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaInicialEntrada.Size = New System.Drawing.Size(95, 23)
        Me.txtDiaInicialEntrada.TabIndex = 12
        Me.txtDiaInicialEntrada.ValidatingType = GetType(Date)
        '
        'txtDiaFinalEntrada
        '
        Me.txtDiaFinalEntrada.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaFinalEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaFinalEntrada.Location = New System.Drawing.Point(122, 31)
        Me.txtDiaFinalEntrada.Mask = "00/00/0000"
        Me.txtDiaFinalEntrada.Name = "txtDiaFinalEntrada"
        Me.txtDiaFinalEntrada.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaFinalEntrada.Size = New System.Drawing.Size(95, 23)
        Me.txtDiaFinalEntrada.TabIndex = 11
        Me.txtDiaFinalEntrada.ValidatingType = GetType(Date)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Inicial: "
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(126, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Final: "
        '
        'grItemSaida
        '
        Me.grItemSaida.Controls.Add(Me.Label1)
        Me.grItemSaida.Controls.Add(Me.lblTotalSaida)
        Me.grItemSaida.Controls.Add(Me.Label17)
        Me.grItemSaida.Controls.Add(Me.btnListarSaida)
        Me.grItemSaida.Controls.Add(Me.txtDiaInicialSaida)
        Me.grItemSaida.Controls.Add(Me.txtDiaFinalSaida)
        Me.grItemSaida.Controls.Add(Me.Label11)
        Me.grItemSaida.Controls.Add(Me.Label12)
        Me.grItemSaida.Location = New System.Drawing.Point(17, 11)
        Me.grItemSaida.Name = "grItemSaida"
        Me.grItemSaida.Size = New System.Drawing.Size(576, 62)
        Me.grItemSaida.TabIndex = 32
        Me.grItemSaida.TabStop = False
        Me.grItemSaida.Text = "Selecione o Período:  Saídas"
        Me.grItemSaida.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(256, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "SAÍDAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalSaida
        '
        Me.lblTotalSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSaida.Location = New System.Drawing.Point(306, 40)
        Me.lblTotalSaida.Name = "lblTotalSaida"
        Me.lblTotalSaida.Size = New System.Drawing.Size(104, 13)
        Me.lblTotalSaida.TabIndex = 27
        Me.lblTotalSaida.Text = "lblTotalSaida"
        Me.lblTotalSaida.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(256, 39)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 13)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "Total...:"
        '
        'btnListarSaida
        '
        Me.btnListarSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListarSaida.Location = New System.Drawing.Point(464, 31)
        Me.btnListarSaida.Name = "btnListarSaida"
        Me.btnListarSaida.Size = New System.Drawing.Size(106, 28)
        Me.btnListarSaida.TabIndex = 19
        Me.btnListarSaida.Text = "Listar Saídas"
        Me.btnListarSaida.UseVisualStyleBackColor = True
        '
        'txtDiaInicialSaida
        '
        Me.txtDiaInicialSaida.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaInicialSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaInicialSaida.Location = New System.Drawing.Point(8, 31)
        Me.txtDiaInicialSaida.Mask = "00/00/0000"
        Me.txtDiaInicialSaida.Name = "txtDiaInicialSaida"
        Me.txtDiaInicialSaida.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaInicialSaida.Size = New System.Drawing.Size(95, 23)
        Me.txtDiaInicialSaida.TabIndex = 12
        Me.txtDiaInicialSaida.ValidatingType = GetType(Date)
        '
        'txtDiaFinalSaida
        '
        Me.txtDiaFinalSaida.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaFinalSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaFinalSaida.Location = New System.Drawing.Point(122, 31)
        Me.txtDiaFinalSaida.Mask = "00/00/0000"
        Me.txtDiaFinalSaida.Name = "txtDiaFinalSaida"
        Me.txtDiaFinalSaida.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaFinalSaida.Size = New System.Drawing.Size(95, 23)
        Me.txtDiaFinalSaida.TabIndex = 11
        Me.txtDiaFinalSaida.ValidatingType = GetType(Date)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Inicial: "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(126, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Final: "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(603, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 17)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        '
        'pnlDicas
        '
        Me.pnlDicas.Controls.Add(Me.Label10)
        Me.pnlDicas.Controls.Add(Me.Label9)
        Me.pnlDicas.Location = New System.Drawing.Point(58, 51)
        Me.pnlDicas.Name = "pnlDicas"
        Me.pnlDicas.Size = New System.Drawing.Size(456, 57)
        Me.pnlDicas.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(7, 35)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(395, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Diminua ou aumente a largura das colunas para melhor visualização ou impressão."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(7, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(253, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Clique nos cabeçalhos das colunas para ordená-las."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(603, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'pnlItemSelecionar
        '
        Me.pnlItemSelecionar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlItemSelecionar.Controls.Add(Me.chk13)
        Me.pnlItemSelecionar.Controls.Add(Me.chk12)
        Me.pnlItemSelecionar.Controls.Add(Me.chk11)
        Me.pnlItemSelecionar.Controls.Add(Me.chk10)
        Me.pnlItemSelecionar.Controls.Add(Me.chk9)
        Me.pnlItemSelecionar.Controls.Add(Me.chk8)
        Me.pnlItemSelecionar.Controls.Add(Me.chk7)
        Me.pnlItemSelecionar.Controls.Add(Me.chk6)
        Me.pnlItemSelecionar.Controls.Add(Me.chk5)
        Me.pnlItemSelecionar.Controls.Add(Me.chk4)
        Me.pnlItemSelecionar.Controls.Add(Me.chk3)
        Me.pnlItemSelecionar.Controls.Add(Me.chk2)
        Me.pnlItemSelecionar.Controls.Add(Me.chk1)
        Me.pnlItemSelecionar.Controls.Add(Me.chk0)
        Me.pnlItemSelecionar.Controls.Add(Me.chkTudo)
        Me.pnlItemSelecionar.Controls.Add(Me.btnListarItem)
        Me.pnlItemSelecionar.Location = New System.Drawing.Point(40, 30)
        Me.pnlItemSelecionar.Name = "pnlItemSelecionar"
        Me.pnlItemSelecionar.Size = New System.Drawing.Size(651, 70)
        Me.pnlItemSelecionar.TabIndex = 4
        Me.pnlItemSelecionar.Visible = False
        '
        'chk13
        '
        Me.chk13.AutoSize = True
        Me.chk13.Location = New System.Drawing.Point(443, 41)
        Me.chk13.Name = "chk13"
        Me.chk13.Size = New System.Drawing.Size(92, 17)
        Me.chk13.TabIndex = 30
        Me.chk13.Text = "Estoque Atual"
        Me.chk13.UseVisualStyleBackColor = True
        '
        'chk12
        '
        Me.chk12.AutoSize = True
        Me.chk12.Location = New System.Drawing.Point(443, 22)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(112, 17)
        Me.chk12.TabIndex = 29
        Me.chk12.Text = "Valor Unit.Entrada"
        Me.chk12.UseVisualStyleBackColor = True
        '
        'chk11
        '
        Me.chk11.AutoSize = True
        Me.chk11.Location = New System.Drawing.Point(443, 4)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(109, 17)
        Me.chk11.TabIndex = 28
        Me.chk11.Text = "Lucro Acumulado"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'chk10
        '
        Me.chk10.AutoSize = True
        Me.chk10.Location = New System.Drawing.Point(314, 41)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(104, 17)
        Me.chk10.TabIndex = 27
        Me.chk10.Text = "Estoque Máximo"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chk9
        '
        Me.chk9.AutoSize = True
        Me.chk9.Location = New System.Drawing.Point(314, 22)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(103, 17)
        Me.chk9.TabIndex = 26
        Me.chk9.Text = "Estoque Mínimo"
        Me.chk9.UseVisualStyleBackColor = True
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.Location = New System.Drawing.Point(314, 4)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(123, 17)
        Me.chk8.TabIndex = 25
        Me.chk8.Text = "Tempo de Cobertura"
        Me.chk8.UseVisualStyleBackColor = True
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Location = New System.Drawing.Point(208, 41)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(80, 17)
        Me.chk7.TabIndex = 24
        Me.chk7.Text = "Fornecedor"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(208, 22)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(102, 17)
        Me.chk6.TabIndex = 23
        Me.chk6.Text = "Armazenamento"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Location = New System.Drawing.Point(208, 4)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(66, 17)
        Me.chk5.TabIndex = 22
        Me.chk5.Text = "Unidade"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Location = New System.Drawing.Point(98, 41)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(102, 17)
        Me.chk4.TabIndex = 21
        Me.chk4.Text = "Dia do Cadastro"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(98, 22)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(104, 17)
        Me.chk3.TabIndex = 20
        Me.chk3.Text = "Valor Unit.Saída"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(98, 4)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(92, 17)
        Me.chk2.TabIndex = 19
        Me.chk2.Text = "Nome do Item"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(9, 41)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(59, 17)
        Me.chk1.TabIndex = 18
        Me.chk1.Text = "Código"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(9, 22)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(84, 17)
        Me.chk0.TabIndex = 17
        Me.chk0.Text = "Identificador"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'chkTudo
        '
        Me.chkTudo.AutoSize = True
        Me.chkTudo.Checked = True
        Me.chkTudo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTudo.Location = New System.Drawing.Point(9, 4)
        Me.chkTudo.Name = "chkTudo"
        Me.chkTudo.Size = New System.Drawing.Size(51, 17)
        Me.chkTudo.TabIndex = 16
        Me.chkTudo.Text = "Tudo"
        Me.chkTudo.UseVisualStyleBackColor = True
        '
        'btnListarItem
        '
        Me.btnListarItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListarItem.Location = New System.Drawing.Point(572, 27)
        Me.btnListarItem.Name = "btnListarItem"
        Me.btnListarItem.Size = New System.Drawing.Size(68, 29)
        Me.btnListarItem.TabIndex = 15
        Me.btnListarItem.Text = "Listar"
        Me.btnListarItem.UseVisualStyleBackColor = True
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnPreview)
        Me.pnlButton.Controls.Add(Me.btnPrint)
        Me.pnlButton.Location = New System.Drawing.Point(711, 18)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(211, 50)
        Me.pnlButton.TabIndex = 31
        Me.pnlButton.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.Location = New System.Drawing.Point(6, 7)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(98, 40)
        Me.btnPreview.TabIndex = 17
        Me.btnPreview.Text = "Visualizar Impressão"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(117, 7)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(94, 40)
        Me.btnPrint.TabIndex = 18
        Me.btnPrint.Text = "Imprimir"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.Silver
        Me.pnlDown.Controls.Add(Me.rpvECU)
        Me.pnlDown.Controls.Add(Me.dgvPrint)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(0, 202)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Size = New System.Drawing.Size(934, 273)
        Me.pnlDown.TabIndex = 16
        '
        'rpvECU
        '
        Me.rpvECU.Location = New System.Drawing.Point(278, 69)
        Me.rpvECU.Name = "rpvECU"
        Me.rpvECU.Size = New System.Drawing.Size(434, 109)
        Me.rpvECU.TabIndex = 3
        Me.rpvECU.Visible = False
        '
        'dgvPrint
        '
        Me.dgvPrint.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrint.Location = New System.Drawing.Point(88, 188)
        Me.dgvPrint.Name = "dgvPrint"
        Me.dgvPrint.ReadOnly = True
        Me.dgvPrint.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPrint.Size = New System.Drawing.Size(324, 128)
        Me.dgvPrint.TabIndex = 2
        Me.dgvPrint.Visible = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'frmListagem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 475)
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlTitulo)
        Me.Controls.Add(Me.tstMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmListagem"
        Me.Text = "EstoqueCupom  -  listagens..."
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.pnlTitulo.ResumeLayout(False)
        Me.pnlTitulo.PerformLayout()
        Me.grTitulo.ResumeLayout(False)
        Me.grTitulo.PerformLayout()
        Me.grES.ResumeLayout(False)
        Me.grES.PerformLayout()
        Me.grItemEntrada.ResumeLayout(False)
        Me.grItemEntrada.PerformLayout()
        Me.grItemSaida.ResumeLayout(False)
        Me.grItemSaida.PerformLayout()
        Me.pnlDicas.ResumeLayout(False)
        Me.pnlDicas.PerformLayout()
        Me.pnlItemSelecionar.ResumeLayout(False)
        Me.pnlItemSelecionar.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.pnlDown.ResumeLayout(False)
        CType(Me.dgvPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
