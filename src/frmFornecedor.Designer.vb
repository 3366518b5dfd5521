<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFornecedor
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
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dGridFornecedor = New System.Windows.Forms.DataGridView()
        Me.btnSalvarFornecedor = New System.Windows.Forms.Button()
        Me.btnNovoFornecedor = New System.Windows.Forms.Button()
        Me.btnExcluirFornecedor = New System.Windows.Forms.Button()
        Me.txtNomeFornecedor = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEndFornecedor = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFoneFornecedor = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCpfCnpjFornecedor = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtObsFornecedor = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.pnlDown = New System.Windows.Forms.Panel()
        CType(Me.dGridFornecedor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUp.SuspendLayout()
        Me.pnlDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFechar
        '
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.Location = New System.Drawing.Point(590, 10)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(130, 30)
        Me.btnFechar.TabIndex = 9
        Me.btnFechar.Text = "&Fechar"
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(62, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(320, 18)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Incluir/Alterar o Cadastro de  Fornecedores"
        '
        'dGridFornecedor
        '
        Me.dGridFornecedor.AllowUserToAddRows = False
        Me.dGridFornecedor.AllowUserToDeleteRows = False
        Me.dGridFornecedor.AllowUserToResizeRows = False
        Me.dGridFornecedor.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dGridFornecedor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dGridFornecedor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dGridFornecedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridFornecedor.Location = New System.Drawing.Point(10, 10)
        Me.dGridFornecedor.MultiSelect = False
        Me.dGridFornecedor.Name = "dGridFornecedor"
        Me.dGridFornecedor.ReadOnly = True
        Me.dGridFornecedor.RowHeadersVisible = False
        Me.dGridFornecedor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridFornecedor.Size = New System.Drawing.Size(690, 209)
        Me.dGridFornecedor.TabIndex = 36
        '
        'btnSalvarFornecedor
        '
        Me.btnSalvarFornecedor.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarFornecedor.Location = New System.Drawing.Point(590, 190)
        Me.btnSalvarFornecedor.Name = "btnSalvarFornecedor"
        Me.btnSalvarFornecedor.Size = New System.Drawing.Size(130, 28)
        Me.btnSalvarFornecedor.TabIndex = 5
        Me.btnSalvarFornecedor.Text = "&Salvar Fornecedor"
        Me.btnSalvarFornecedor.UseVisualStyleBackColor = False
        '
        'btnNovoFornecedor
        '
        Me.btnNovoFornecedor.BackColor = System.Drawing.Color.Transparent
        Me.btnNovoFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovoFornecedor.Location = New System.Drawing.Point(590, 90)
        Me.btnNovoFornecedor.Name = "btnNovoFornecedor"
        Me.btnNovoFornecedor.Size = New System.Drawing.Size(130, 28)
        Me.btnNovoFornecedor.TabIndex = 7
        Me.btnNovoFornecedor.Text = "&Novo Fornecedor"
        Me.btnNovoFornecedor.UseVisualStyleBackColor = False
        '
        'btnExcluirFornecedor
        '
        Me.btnExcluirFornecedor.BackColor = System.Drawing.Color.Transparent
        Me.btnExcluirFornecedor.Enabled = False
        Me.btnExcluirFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirFornecedor.Location = New System.Drawing.Point(590, 50)
        Me.btnExcluirFornecedor.Name = "btnExcluirFornecedor"
        Me.btnExcluirFornecedor.Size = New System.Drawing.Size(130, 28)
        Me.btnExcluirFornecedor.TabIndex = 8
        Me.btnExcluirFornecedor.Text = "&Excluir"
        Me.btnExcluirFornecedor.UseVisualStyleBackColor = False
        '
        'txtNomeFornecedor
        '
        Me.txtNomeFornecedor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNomeFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFornecedor.Location = New System.Drawing.Point(100, 50)
        Me.txtNomeFornecedor.MaxLength = 50
        Me.txtNomeFornecedor.Name = "txtNomeFornecedor"
        Me.txtNomeFornecedor.Size = New System.Drawing.Size(300, 22)
        Me.txtNomeFornecedor.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "Nome:"
        '
        'txtEndFornecedor
        '
        Me.txtEndFornecedor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEndFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndFornecedor.Location = New System.Drawing.Point(100, 84)
        Me.txtEndFornecedor.MaxLength = 150
        Me.txtEndFornecedor.Name = "txtEndFornecedor"
        Me.txtEndFornecedor.Size = New System.Drawing.Size(470, 22)
        Me.txtEndFornecedor.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "Endereço:"
        '
        'txtFoneFornecedor
        '
        Me.txtFoneFornecedor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFoneFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFoneFornecedor.Location = New System.Drawing.Point(100, 118)
        Me.txtFoneFornecedor.MaxLength = 50
        Me.txtFoneFornecedor.Name = "txtFoneFornecedor"
        Me.txtFoneFornecedor.Size = New System.Drawing.Size(180, 22)
        Me.txtFoneFornecedor.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "Telefone:"
        '
        'txtCpfCnpjFornecedor
        '
        Me.txtCpfCnpjFornecedor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCpfCnpjFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCpfCnpjFornecedor.Location = New System.Drawing.Point(390, 118)
        Me.txtCpfCnpjFornecedor.MaxLength = 30
        Me.txtCpfCnpjFornecedor.Name = "txtCpfCnpjFornecedor"
        Me.txtCpfCnpjFornecedor.Size = New System.Drawing.Size(180, 22)
        Me.txtCpfCnpjFornecedor.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(300, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 16)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "CPF/CNPJ:"
        '
        'txtObsFornecedor
        '
        Me.txtObsFornecedor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtObsFornecedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObsFornecedor.Location = New System.Drawing.Point(100, 152)
        Me.txtObsFornecedor.MaxLength = 250
        Me.txtObsFornecedor.Multiline = True
        Me.txtObsFornecedor.Name = "txtObsFornecedor"
        Me.txtObsFornecedor.Size = New System.Drawing.Size(470, 66)
        Me.txtObsFornecedor.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 155)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 16)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "Observação:"
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.LightGray
        Me.pnlUp.Controls.Add(Me.Label3)
        Me.pnlUp.Controls.Add(Me.lblId)
        Me.pnlUp.Controls.Add(Me.txtNomeFornecedor)
        Me.pnlUp.Controls.Add(Me.Label2)
        Me.pnlUp.Controls.Add(Me.Label1)
        Me.pnlUp.Controls.Add(Me.txtEndFornecedor)
        Me.pnlUp.Controls.Add(Me.Label4)
        Me.pnlUp.Controls.Add(Me.txtFoneFornecedor)
        Me.pnlUp.Controls.Add(Me.Label5)
        Me.pnlUp.Controls.Add(Me.txtCpfCnpjFornecedor)
        Me.pnlUp.Controls.Add(Me.Label6)
        Me.pnlUp.Controls.Add(Me.txtObsFornecedor)
        Me.pnlUp.Controls.Add(Me.Label7)
        Me.pnlUp.Controls.Add(Me.btnSalvarFornecedor)
        Me.pnlUp.Controls.Add(Me.btnNovoFornecedor)
        Me.pnlUp.Controls.Add(Me.btnFechar)
        Me.pnlUp.Controls.Add(Me.btnExcluirFornecedor)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(10, 10)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(732, 230)
        Me.pnlUp.TabIndex = 37
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(420, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 16)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Identificador:"
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(510, 53)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(15, 16)
        Me.lblId.TabIndex = 90
        Me.lblId.Text = ""
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.LightGray
        Me.pnlDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDown.Controls.Add(Me.dGridFornecedor)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(10, 240)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDown.Size = New System.Drawing.Size(732, 231)
        Me.pnlDown.TabIndex = 38
        '
        'frmFornecedor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(752, 481)
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlUp)
        Me.MinimizeBox = False
        Me.Name = "frmFornecedor"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom  -  cadastro de fornecedores..."
        CType(Me.dGridFornecedor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUp.ResumeLayout(False)
        Me.pnlUp.PerformLayout()
        Me.pnlDown.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dGridFornecedor As System.Windows.Forms.DataGridView
    Friend WithEvents btnSalvarFornecedor As System.Windows.Forms.Button
    Friend WithEvents btnNovoFornecedor As System.Windows.Forms.Button
    Friend WithEvents btnExcluirFornecedor As System.Windows.Forms.Button
    Friend WithEvents txtNomeFornecedor As System.Windows.Forms.TextBox
    Friend WithEvents txtEndFornecedor As System.Windows.Forms.TextBox
    Friend WithEvents txtFoneFornecedor As System.Windows.Forms.TextBox
    Friend WithEvents txtCpfCnpjFornecedor As System.Windows.Forms.TextBox
    Friend WithEvents txtObsFornecedor As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Friend WithEvents lblId As System.Windows.Forms.Label
End Class
