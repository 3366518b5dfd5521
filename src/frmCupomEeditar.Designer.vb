<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCupomEeditar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCupomEeditar))
        Me.pnlCupom = New System.Windows.Forms.Panel()
        Me.dgvCupom = New System.Windows.Forms.DataGridView()
        Me.pnlCliente = New System.Windows.Forms.Panel()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.txtCupom = New System.Windows.Forms.TextBox()
        Me.pnlCupomEditar = New System.Windows.Forms.Panel()
        Me.pnlEditar = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtOutra = New System.Windows.Forms.TextBox()
        Me.rbOutra = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtParcela = New System.Windows.Forms.TextBox()
        Me.rbDinheiro = New System.Windows.Forms.RadioButton()
        Me.rbPromissoria = New System.Windows.Forms.RadioButton()
        Me.rbDebito = New System.Windows.Forms.RadioButton()
        Me.rbCredito = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTotalCupom = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEstoqueAtual = New System.Windows.Forms.Label()
        Me.lblVUentrada = New System.Windows.Forms.Label()
        Me.btnNovo = New System.Windows.Forms.Button()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.txtNomeItem = New System.Windows.Forms.TextBox()
        Me.txtValorTotal = New System.Windows.Forms.TextBox()
        Me.txtValorUnitario = New EstoqueCupom.DinheiroInput()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtQuantidade = New System.Windows.Forms.TextBox()
        Me.txtCodItem = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tstMain = New System.Windows.Forms.ToolStrip()
        Me.tstSair = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSeparador3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.pnlCupom.SuspendLayout()
        CType(Me.dgvCupom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCliente.SuspendLayout()
        Me.pnlCupomEditar.SuspendLayout()
        Me.pnlEditar.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tstMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCupom
        '
        Me.pnlCupom.BackColor = System.Drawing.Color.DarkGray
        Me.pnlCupom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCupom.Controls.Add(Me.dgvCupom)
        Me.pnlCupom.Controls.Add(Me.pnlCliente)
        Me.pnlCupom.Controls.Add(Me.txtCupom)
        Me.pnlCupom.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCupom.Location = New System.Drawing.Point(10, 10)
        Me.pnlCupom.Name = "pnlCupom"
        Me.pnlCupom.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlCupom.Size = New System.Drawing.Size(462, 542)
        Me.pnlCupom.TabIndex = 4
        '
        'dgvCupom
        '
        Me.dgvCupom.AllowUserToAddRows = False
        Me.dgvCupom.BackgroundColor = System.Drawing.Color.Azure
        Me.dgvCupom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCupom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCupom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCupom.Location = New System.Drawing.Point(10, 107)
        Me.dgvCupom.Name = "dgvCupom"
        Me.dgvCupom.ReadOnly = True
        Me.dgvCupom.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCupom.Size = New System.Drawing.Size(438, 421)
        Me.dgvCupom.TabIndex = 0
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
        'txtCliente
        '
        Me.txtCliente.BackColor = System.Drawing.Color.Azure
        Me.txtCliente.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCliente.Location = New System.Drawing.Point(17, 3)
        Me.txtCliente.MaxLength = 30
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Size = New System.Drawing.Size(336, 23)
        Me.txtCliente.TabIndex = 159
        Me.txtCliente.Text = "Cliente Preferencial"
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
        Me.pnlCupomEditar.TabIndex = 5
        '
        'pnlEditar
        '
        Me.pnlEditar.BackColor = System.Drawing.Color.White
        Me.pnlEditar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlEditar.Controls.Add(Me.Label9)
        Me.pnlEditar.Controls.Add(Me.Label7)
        Me.pnlEditar.Controls.Add(Me.GroupBox1)
        Me.pnlEditar.Controls.Add(Me.Panel2)
        Me.pnlEditar.Controls.Add(Me.lblEstoqueAtual)
        Me.pnlEditar.Controls.Add(Me.lblVUentrada)
        Me.pnlEditar.Controls.Add(Me.btnNovo)
        Me.pnlEditar.Controls.Add(Me.btnSalvar)
        Me.pnlEditar.Controls.Add(Me.btnExcluir)
        Me.pnlEditar.Controls.Add(Me.btnPreview)
        Me.pnlEditar.Controls.Add(Me.txtNomeItem)
        Me.pnlEditar.Controls.Add(Me.txtValorTotal)
        Me.pnlEditar.Controls.Add(Me.txtValorUnitario)
        Me.pnlEditar.Controls.Add(Me.Label3)
        Me.pnlEditar.Controls.Add(Me.Label26)
        Me.pnlEditar.Controls.Add(Me.txtQuantidade)
        Me.pnlEditar.Controls.Add(Me.txtCodItem)
        Me.pnlEditar.Controls.Add(Me.Label5)
        Me.pnlEditar.Controls.Add(Me.Label11)
        Me.pnlEditar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditar.Location = New System.Drawing.Point(10, 10)
        Me.pnlEditar.Name = "pnlEditar"
        Me.pnlEditar.Size = New System.Drawing.Size(408, 518)
        Me.pnlEditar.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(73, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(243, 13)
        Me.Label9.TabIndex = 166
        Me.Label9.Text = "Excluir Item - Alterar valor unitário ou quantidade - "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label7.Location = New System.Drawing.Point(42, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(320, 17)
        Me.Label7.TabIndex = 165
        Me.Label7.Text = "Cupom de ENTRADAS aberto para EDIÇÃO"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtOutra)
        Me.GroupBox1.Controls.Add(Me.rbOutra)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtParcela)
        Me.GroupBox1.Controls.Add(Me.rbDinheiro)
        Me.GroupBox1.Controls.Add(Me.rbPromissoria)
        Me.GroupBox1.Controls.Add(Me.rbDebito)
        Me.GroupBox1.Controls.Add(Me.rbCredito)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 421)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 90)
        Me.GroupBox1.TabIndex = 164
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Forma de pagamento"
        Me.GroupBox1.Visible = False
        '
        'txtOutra
        '
        Me.txtOutra.Location = New System.Drawing.Point(237, 64)
        Me.txtOutra.MaxLength = 20
        Me.txtOutra.Name = "txtOutra"
        Me.txtOutra.Size = New System.Drawing.Size(97, 20)
        Me.txtOutra.TabIndex = 169
        '
        'rbOutra
        '
        Me.rbOutra.AutoSize = True
        Me.rbOutra.Location = New System.Drawing.Point(178, 65)
        Me.rbOutra.Name = "rbOutra"
        Me.rbOutra.Size = New System.Drawing.Size(56, 17)
        Me.rbOutra.TabIndex = 168
        Me.rbOutra.Text = "Outras"
        Me.rbOutra.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.DarkRed
        Me.Label8.Location = New System.Drawing.Point(11, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 166
        Me.Label8.Text = "No.de parcelas:"
        '
        'txtParcela
        '
        Me.txtParcela.BackColor = System.Drawing.Color.White
        Me.txtParcela.Location = New System.Drawing.Point(99, 18)
        Me.txtParcela.MaxLength = 2
        Me.txtParcela.Name = "txtParcela"
        Me.txtParcela.Size = New System.Drawing.Size(27, 20)
        Me.txtParcela.TabIndex = 167
        Me.txtParcela.Text = "1"
        Me.txtParcela.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtParcela.WordWrap = False
        '
        'rbDinheiro
        '
        Me.rbDinheiro.AutoSize = True
        Me.rbDinheiro.Checked = True
        Me.rbDinheiro.Location = New System.Drawing.Point(13, 42)
        Me.rbDinheiro.Name = "rbDinheiro"
        Me.rbDinheiro.Size = New System.Drawing.Size(64, 17)
        Me.rbDinheiro.TabIndex = 162
        Me.rbDinheiro.TabStop = True
        Me.rbDinheiro.Text = "Dinheiro"
        Me.rbDinheiro.UseVisualStyleBackColor = True
        '
        'rbPromissoria
        '
        Me.rbPromissoria.AutoSize = True
        Me.rbPromissoria.Location = New System.Drawing.Point(178, 43)
        Me.rbPromissoria.Name = "rbPromissoria"
        Me.rbPromissoria.Size = New System.Drawing.Size(78, 17)
        Me.rbPromissoria.TabIndex = 165
        Me.rbPromissoria.Text = "Promissória"
        Me.rbPromissoria.UseVisualStyleBackColor = True
        '
        'rbDebito
        '
        Me.rbDebito.AutoSize = True
        Me.rbDebito.Location = New System.Drawing.Point(178, 20)
        Me.rbDebito.Name = "rbDebito"
        Me.rbDebito.Size = New System.Drawing.Size(114, 17)
        Me.rbDebito.TabIndex = 163
        Me.rbDebito.Text = "Cartão de DÉBITO"
        Me.rbDebito.UseVisualStyleBackColor = True
        '
        'rbCredito
        '
        Me.rbCredito.AutoSize = True
        Me.rbCredito.Location = New System.Drawing.Point(13, 65)
        Me.rbCredito.Name = "rbCredito"
        Me.rbCredito.Size = New System.Drawing.Size(122, 17)
        Me.rbCredito.TabIndex = 164
        Me.rbCredito.Text = "Cartão de CRÉDITO"
        Me.rbCredito.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblTotalCupom)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(12, 298)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(329, 117)
        Me.Panel2.TabIndex = 163
        '
        'lblTotalCupom
        '
        Me.lblTotalCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCupom.ForeColor = System.Drawing.Color.Black
        Me.lblTotalCupom.Location = New System.Drawing.Point(155, 48)
        Me.lblTotalCupom.Name = "lblTotalCupom"
        Me.lblTotalCupom.Size = New System.Drawing.Size(156, 24)
        Me.lblTotalCupom.TabIndex = 148
        Me.lblTotalCupom.Text = "0,00"
        Me.lblTotalCupom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(9, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 20)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "Total do Cupom:"
        '
        'lblEstoqueAtual
        '
        Me.lblEstoqueAtual.AutoSize = True
        Me.lblEstoqueAtual.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstoqueAtual.Location = New System.Drawing.Point(5, 169)
        Me.lblEstoqueAtual.Name = "lblEstoqueAtual"
        Me.lblEstoqueAtual.Size = New System.Drawing.Size(106, 17)
        Me.lblEstoqueAtual.TabIndex = 159
        Me.lblEstoqueAtual.Text = "lblEstoqueAtual"
        Me.lblEstoqueAtual.Visible = False
        '
        'lblVUentrada
        '
        Me.lblVUentrada.AutoSize = True
        Me.lblVUentrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVUentrada.Location = New System.Drawing.Point(5, 133)
        Me.lblVUentrada.Name = "lblVUentrada"
        Me.lblVUentrada.Size = New System.Drawing.Size(90, 17)
        Me.lblVUentrada.TabIndex = 157
        Me.lblVUentrada.Text = "lblVUentrada"
        Me.lblVUentrada.Visible = False
        '
        'btnNovo
        '
        Me.btnNovo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovo.Location = New System.Drawing.Point(1, 36)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.Size = New System.Drawing.Size(83, 28)
        Me.btnNovo.TabIndex = 156
        Me.btnNovo.Text = "&Novo Item"
        Me.btnNovo.UseVisualStyleBackColor = True
        Me.btnNovo.Visible = False
        '
        'btnSalvar
        '
        Me.btnSalvar.Enabled = False
        Me.btnSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar.Location = New System.Drawing.Point(195, 255)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(146, 34)
        Me.btnSalvar.TabIndex = 4
        Me.btnSalvar.Text = "&Salvar Alterações"
        Me.btnSalvar.UseVisualStyleBackColor = True
        '
        'btnExcluir
        '
        Me.btnExcluir.Enabled = False
        Me.btnExcluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.Location = New System.Drawing.Point(13, 255)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(156, 34)
        Me.btnExcluir.TabIndex = 150
        Me.btnExcluir.Text = "&Excluir Item Selecionado"
        Me.btnExcluir.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(3, 15)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(66, 28)
        Me.btnPreview.TabIndex = 146
        Me.btnPreview.Text = "preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        Me.btnPreview.Visible = False
        '
        'txtNomeItem
        '
        Me.txtNomeItem.BackColor = System.Drawing.Color.White
        Me.txtNomeItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNomeItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeItem.ForeColor = System.Drawing.Color.Black
        Me.txtNomeItem.Location = New System.Drawing.Point(13, 107)
        Me.txtNomeItem.Name = "txtNomeItem"
        Me.txtNomeItem.ReadOnly = True
        Me.txtNomeItem.Size = New System.Drawing.Size(314, 19)
        Me.txtNomeItem.TabIndex = 145
        Me.txtNomeItem.TabStop = False
        Me.txtNomeItem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValorTotal
        '
        Me.txtValorTotal.BackColor = System.Drawing.Color.White
        Me.txtValorTotal.Enabled = False
        Me.txtValorTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorTotal.Location = New System.Drawing.Point(193, 210)
        Me.txtValorTotal.Name = "txtValorTotal"
        Me.txtValorTotal.ReadOnly = True
        Me.txtValorTotal.Size = New System.Drawing.Size(134, 29)
        Me.txtValorTotal.TabIndex = 149
        Me.txtValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValorUnitario
        '
        Me.txtValorUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorUnitario.Location = New System.Drawing.Point(231, 135)
        Me.txtValorUnitario.Name = "txtValorUnitario"
        Me.txtValorUnitario.Size = New System.Drawing.Size(96, 29)
        Me.txtValorUnitario.TabIndex = 2
        Me.txtValorUnitario.Text = "0,00"
        Me.txtValorUnitario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(131, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 17)
        Me.Label3.TabIndex = 138
        Me.Label3.Text = "Valor Unitário:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(165, 173)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(86, 17)
        Me.Label26.TabIndex = 140
        Me.Label26.Text = "Quantidade:"
        '
        'txtQuantidade
        '
        Me.txtQuantidade.BackColor = System.Drawing.Color.White
        Me.txtQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuantidade.Location = New System.Drawing.Point(254, 169)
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
        Me.txtCodItem.Enabled = False
        Me.txtCodItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodItem.Location = New System.Drawing.Point(95, 77)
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
        Me.Label5.Location = New System.Drawing.Point(72, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 20)
        Me.Label5.TabIndex = 139
        Me.Label5.Text = "Total do item:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(96, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(228, 17)
        Me.Label11.TabIndex = 141
        Me.Label11.Text = "Código do Item / Código de Barras:"
        '
        'tstMain
        '
        Me.tstMain.BackColor = System.Drawing.Color.Beige
        Me.tstMain.Dock = System.Windows.Forms.DockStyle.Right
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstSair, Me.ToolStripSeparator9, Me.tstSeparador3, Me.ToolStripSeparator10, Me.ToolStripSeparator5, Me.ToolStripSeparator6, Me.tstSeparador2, Me.ToolStripSeparator3, Me.tstConsultar, Me.ToolStripSeparator2, Me.tstCancelar, Me.ToolStripSeparator1, Me.tstSeparador, Me.ToolStripSeparator8, Me.tstImprimir, Me.ToolStripSeparator7, Me.tstConfigurar, Me.ToolStripSeparator4, Me.tstSeparador7, Me.ToolStripSeparator11, Me.tstFinalizar, Me.ToolStripSeparator12})
        Me.tstMain.Location = New System.Drawing.Point(418, 10)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.Size = New System.Drawing.Size(61, 518)
        Me.tstMain.TabIndex = 0
        Me.tstMain.Text = "ToolStrip1"
        '
        'tstSair
        '
        Me.tstSair.Image = CType(resources.GetObject("tstSair.Image"), System.Drawing.Image)
        Me.tstSair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSair.Name = "tstSair"
        Me.tstSair.Size = New System.Drawing.Size(58, 35)
        Me.tstSair.Text = "     Sai&r     "
        Me.tstSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstSair.ToolTipText = "-----   SAIR   "
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(58, 6)
        '
        'tstSeparador3
        '
        Me.tstSeparador3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador3.Image = CType(resources.GetObject("tstSeparador3.Image"), System.Drawing.Image)
        Me.tstSeparador3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador3.Name = "tstSeparador3"
        Me.tstSeparador3.Size = New System.Drawing.Size(58, 4)
        Me.tstSeparador3.Text = " "
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(58, 6)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(58, 6)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(58, 6)
        '
        'tstSeparador2
        '
        Me.tstSeparador2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador2.Image = CType(resources.GetObject("tstSeparador2.Image"), System.Drawing.Image)
        Me.tstSeparador2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador2.Name = "tstSeparador2"
        Me.tstSeparador2.Size = New System.Drawing.Size(58, 4)
        Me.tstSeparador2.Text = " "
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(58, 6)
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
        Me.tstConsultar.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(58, 6)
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
        Me.tstCancelar.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(58, 6)
        '
        'tstSeparador
        '
        Me.tstSeparador.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador.Image = CType(resources.GetObject("tstSeparador.Image"), System.Drawing.Image)
        Me.tstSeparador.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador.Name = "tstSeparador"
        Me.tstSeparador.Size = New System.Drawing.Size(58, 4)
        Me.tstSeparador.Text = " "
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(58, 6)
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
        Me.tstImprimir.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(58, 6)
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
        Me.tstConfigurar.ToolTipText = "Configurar Impressora"
        Me.tstConfigurar.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(58, 6)
        '
        'tstSeparador7
        '
        Me.tstSeparador7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tstSeparador7.Image = CType(resources.GetObject("tstSeparador7.Image"), System.Drawing.Image)
        Me.tstSeparador7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSeparador7.Name = "tstSeparador7"
        Me.tstSeparador7.Size = New System.Drawing.Size(58, 4)
        Me.tstSeparador7.Text = " "
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(58, 6)
        '
        'tstFinalizar
        '
        Me.tstFinalizar.Enabled = False
        Me.tstFinalizar.Image = CType(resources.GetObject("tstFinalizar.Image"), System.Drawing.Image)
        Me.tstFinalizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstFinalizar.Name = "tstFinalizar"
        Me.tstFinalizar.Size = New System.Drawing.Size(95, 35)
        Me.tstFinalizar.Text = "&Finalizar Cupom"
        Me.tstFinalizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstFinalizar.ToolTipText = "Finalizar o cupom, atualiza o estoque e grava os lançamentos."
        Me.tstFinalizar.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(58, 6)
        '
        'frmCupomEeditar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(975, 562)
        Me.Controls.Add(Me.pnlCupomEditar)
        Me.Controls.Add(Me.pnlCupom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCupomEeditar"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom  -  editar cupom de ENTRADAS para o estoque..."
        Me.pnlCupom.ResumeLayout(False)
        Me.pnlCupom.PerformLayout()
        CType(Me.dgvCupom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCliente.ResumeLayout(False)
        Me.pnlCliente.PerformLayout()
        Me.pnlCupomEditar.ResumeLayout(False)
        Me.pnlCupomEditar.PerformLayout()
        Me.pnlEditar.ResumeLayout(False)
        Me.pnlEditar.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCupom As System.Windows.Forms.Panel
    Friend WithEvents dgvCupom As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCliente As System.Windows.Forms.Panel
    Friend WithEvents txtCliente As System.Windows.Forms.TextBox
    Friend WithEvents txtCupom As System.Windows.Forms.TextBox
    Friend WithEvents pnlCupomEditar As System.Windows.Forms.Panel
    Friend WithEvents pnlEditar As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOutra As System.Windows.Forms.TextBox
    Friend WithEvents rbOutra As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtParcela As System.Windows.Forms.TextBox
    Friend WithEvents rbDinheiro As System.Windows.Forms.RadioButton
    Friend WithEvents rbPromissoria As System.Windows.Forms.RadioButton
    Friend WithEvents rbDebito As System.Windows.Forms.RadioButton
    Friend WithEvents rbCredito As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTotalCupom As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEstoqueAtual As System.Windows.Forms.Label
    Friend WithEvents lblVUentrada As System.Windows.Forms.Label
    Friend WithEvents btnNovo As System.Windows.Forms.Button
    Friend WithEvents btnSalvar As System.Windows.Forms.Button
    Friend WithEvents btnExcluir As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents txtNomeItem As System.Windows.Forms.TextBox
    Friend WithEvents txtValorTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtValorUnitario As EstoqueCupom.DinheiroInput
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtQuantidade As System.Windows.Forms.TextBox
    Friend WithEvents txtCodItem As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tstMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tstSair As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstConsultar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstConfigurar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSeparador7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstFinalizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
End Class
