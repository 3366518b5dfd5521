<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemReduzido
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

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemReduzido))
        Me.pnlEditar = New System.Windows.Forms.Panel()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNomeItem = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnLimpar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtArmazenamento = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtVUentrada = New EstoqueCupom.DinheiroInput()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbFornecedor = New System.Windows.Forms.ComboBox()
        Me.cmbUnidade = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVUsaida = New EstoqueCupom.DinheiroInput()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDiaCadastro = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.txtCodItem = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlEditar.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlEditar
        '
        Me.pnlEditar.AutoScroll = True
        Me.pnlEditar.BackColor = System.Drawing.Color.LightGray
        Me.pnlEditar.Controls.Add(Me.btnCancelar)
        Me.pnlEditar.Controls.Add(Me.Label9)
        Me.pnlEditar.Controls.Add(Me.txtNomeItem)
        Me.pnlEditar.Controls.Add(Me.Label2)
        Me.pnlEditar.Controls.Add(Me.btnLimpar)
        Me.pnlEditar.Controls.Add(Me.Label4)
        Me.pnlEditar.Controls.Add(Me.Label8)
        Me.pnlEditar.Controls.Add(Me.Label14)
        Me.pnlEditar.Controls.Add(Me.txtArmazenamento)
        Me.pnlEditar.Controls.Add(Me.Label18)
        Me.pnlEditar.Controls.Add(Me.txtVUentrada)
        Me.pnlEditar.Controls.Add(Me.Label16)
        Me.pnlEditar.Controls.Add(Me.Label15)
        Me.pnlEditar.Controls.Add(Me.cmbFornecedor)
        Me.pnlEditar.Controls.Add(Me.cmbUnidade)
        Me.pnlEditar.Controls.Add(Me.Label13)
        Me.pnlEditar.Controls.Add(Me.Label1)
        Me.pnlEditar.Controls.Add(Me.Label3)
        Me.pnlEditar.Controls.Add(Me.txtVUsaida)
        Me.pnlEditar.Controls.Add(Me.Label6)
        Me.pnlEditar.Controls.Add(Me.lblDiaCadastro)
        Me.pnlEditar.Controls.Add(Me.Label5)
        Me.pnlEditar.Controls.Add(Me.btnSalvar)
        Me.pnlEditar.Controls.Add(Me.txtCodItem)
        Me.pnlEditar.Controls.Add(Me.Label11)
        Me.pnlEditar.Controls.Add(Me.Label7)
        Me.pnlEditar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditar.Location = New System.Drawing.Point(5, 5)
        Me.pnlEditar.Name = "pnlEditar"
        Me.pnlEditar.Size = New System.Drawing.Size(561, 400)
        Me.pnlEditar.TabIndex = 1
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Location = New System.Drawing.Point(414, 225)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(95, 28)
        Me.btnCancelar.TabIndex = 166
        Me.btnCancelar.Text = "&Cancelar"
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela inclusão e sai.")
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label9.Location = New System.Drawing.Point(46, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 165
        Me.Label9.Text = "(apenas INCLUSÃO)"
        '
        'txtNomeItem
        '
        Me.txtNomeItem.BackColor = System.Drawing.Color.White
        Me.txtNomeItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeItem.Location = New System.Drawing.Point(213, 128)
        Me.txtNomeItem.MaxLength = 50
        Me.txtNomeItem.Name = "txtNomeItem"
        Me.txtNomeItem.Size = New System.Drawing.Size(296, 23)
        Me.txtNomeItem.TabIndex = 164
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(42, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 17)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "Cadastro rápido de Item -" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnLimpar
        '
        Me.btnLimpar.BackColor = System.Drawing.Color.Transparent
        Me.btnLimpar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLimpar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLimpar.Location = New System.Drawing.Point(414, 297)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.Size = New System.Drawing.Size(95, 28)
        Me.btnLimpar.TabIndex = 162
        Me.btnLimpar.Text = "&Limpar"
        Me.ToolTip1.SetToolTip(Me.btnLimpar, "Limpa os campos e permite a entrada de novo item.")
        Me.btnLimpar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label4.Location = New System.Drawing.Point(39, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(337, 13)
        Me.Label4.TabIndex = 161
        Me.Label4.Text = "_____________________________________________________"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label8.Location = New System.Drawing.Point(387, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 13)
        Me.Label8.TabIndex = 160
        Me.Label8.Text = "Informações obrigatórias"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label14.Location = New System.Drawing.Point(42, 205)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 13)
        Me.Label14.TabIndex = 159
        Me.Label14.Text = "____________________"
        '
        'txtArmazenamento
        '
        Me.txtArmazenamento.BackColor = System.Drawing.Color.White
        Me.txtArmazenamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArmazenamento.Location = New System.Drawing.Point(125, 310)
        Me.txtArmazenamento.MaxLength = 50
        Me.txtArmazenamento.Name = "txtArmazenamento"
        Me.txtArmazenamento.Size = New System.Drawing.Size(187, 23)
        Me.txtArmazenamento.TabIndex = 158
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.DimGray
        Me.Label18.Location = New System.Drawing.Point(40, 252)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(196, 13)
        Me.Label18.TabIndex = 157
        Me.Label18.Text = "(para cálculo do Lucro, Rentabilidade...)"
        '
        'txtVUentrada
        '
        Me.txtVUentrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVUentrada.Location = New System.Drawing.Point(176, 230)
        Me.txtVUentrada.Name = "txtVUentrada"
        Me.txtVUentrada.Size = New System.Drawing.Size(136, 23)
        Me.txtVUentrada.TabIndex = 156
        Me.txtVUentrada.Text = "0,00"
        Me.txtVUentrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(42, 235)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 13)
        Me.Label16.TabIndex = 155
        Me.Label16.Text = "Valor Unitário de Entrada:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label15.Location = New System.Drawing.Point(170, 210)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(145, 13)
        Me.Label15.TabIndex = 154
        Me.Label15.Text = "Informações complementares"
        '
        'cmbFornecedor
        '
        Me.cmbFornecedor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbFornecedor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbFornecedor.BackColor = System.Drawing.Color.White
        Me.cmbFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFornecedor.FormattingEnabled = True
        Me.cmbFornecedor.Location = New System.Drawing.Point(125, 346)
        Me.cmbFornecedor.MaxDropDownItems = 30
        Me.cmbFornecedor.MaxLength = 50
        Me.cmbFornecedor.Name = "cmbFornecedor"
        Me.cmbFornecedor.Size = New System.Drawing.Size(187, 21)
        Me.cmbFornecedor.TabIndex = 153
        Me.cmbFornecedor.Tag = ""
        '
        'cmbUnidade
        '
        Me.cmbUnidade.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbUnidade.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbUnidade.BackColor = System.Drawing.Color.White
        Me.cmbUnidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnidade.FormattingEnabled = True
        Me.cmbUnidade.Location = New System.Drawing.Point(125, 272)
        Me.cmbUnidade.MaxDropDownItems = 30
        Me.cmbUnidade.MaxLength = 50
        Me.cmbUnidade.Name = "cmbUnidade"
        Me.cmbUnidade.Size = New System.Drawing.Size(187, 21)
        Me.cmbUnidade.TabIndex = 152
        Me.cmbUnidade.Tag = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(41, 346)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 15)
        Me.Label13.TabIndex = 151
        Me.Label13.Text = "Fornecedor:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 275)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 150
        Me.Label1.Text = "Unidade:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 314)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 149
        Me.Label3.Text = "Armazenamento:"
        '
        'txtVUsaida
        '
        Me.txtVUsaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVUsaida.Location = New System.Drawing.Point(351, 167)
        Me.txtVUsaida.Name = "txtVUsaida"
        Me.txtVUsaida.Size = New System.Drawing.Size(158, 23)
        Me.txtVUsaida.TabIndex = 148
        Me.txtVUsaida.Text = "0,00"
        Me.txtVUsaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(133, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 13)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "Valor Unitário de Saída ou de Venda:"
        '
        'lblDiaCadastro
        '
        Me.lblDiaCadastro.AutoSize = True
        Me.lblDiaCadastro.BackColor = System.Drawing.Color.LightGray
        Me.lblDiaCadastro.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiaCadastro.Location = New System.Drawing.Point(429, 23)
        Me.lblDiaCadastro.Name = "lblDiaCadastro"
        Me.lblDiaCadastro.Size = New System.Drawing.Size(80, 17)
        Me.lblDiaCadastro.TabIndex = 133
        Me.lblDiaCadastro.Text = "88/88/8888"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(339, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 132
        Me.Label5.Text = "Dia do cadastro:"
        '
        'btnSalvar
        '
        Me.btnSalvar.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar.Location = New System.Drawing.Point(414, 341)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(95, 28)
        Me.btnSalvar.TabIndex = 112
        Me.btnSalvar.Text = "&Salvar Item"
        Me.ToolTip1.SetToolTip(Me.btnSalvar, "Salva o item e retorna")
        Me.btnSalvar.UseVisualStyleBackColor = False
        '
        'txtCodItem
        '
        Me.txtCodItem.BackColor = System.Drawing.Color.White
        Me.txtCodItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodItem.Location = New System.Drawing.Point(213, 93)
        Me.txtCodItem.MaxLength = 20
        Me.txtCodItem.Name = "txtCodItem"
        Me.txtCodItem.Size = New System.Drawing.Size(296, 23)
        Me.txtCodItem.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(39, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(170, 13)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Código do Item/ Código de Barras:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(133, 133)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "Nome do Item:"
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.DarkGray
        Me.pnlMain.Controls.Add(Me.pnlEditar)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(10, 10)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlMain.Size = New System.Drawing.Size(571, 410)
        Me.pnlMain.TabIndex = 2
        '
        'frmItemReduzido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(591, 430)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItemReduzido"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom -  inclusão de item..."
        Me.pnlEditar.ResumeLayout(False)
        Me.pnlEditar.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlEditar As System.Windows.Forms.Panel
    Friend WithEvents txtCodItem As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnSalvar As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDiaCadastro As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtVUsaida As EstoqueCupom.DinheiroInput
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtArmazenamento As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtVUentrada As EstoqueCupom.DinheiroInput
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbFornecedor As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnidade As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnLimpar As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtNomeItem As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
End Class
