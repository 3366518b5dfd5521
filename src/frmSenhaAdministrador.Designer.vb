<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSenhaAdministrador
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSenhaAdministrador))
        Me.pnlIncluirAlterar = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNova = New System.Windows.Forms.Label()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.pnlAtual = New System.Windows.Forms.Panel()
        Me.txtNivel = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSenha = New System.Windows.Forms.TextBox()
        Me.lblSenhaAtual = New System.Windows.Forms.Label()
        Me.btnSalvarSenha = New System.Windows.Forms.Button()
        Me.pnlIncluirAlterar.SuspendLayout()
        Me.pnlAtual.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlIncluirAlterar
        '
        Me.pnlIncluirAlterar.BackColor = System.Drawing.Color.LightGray
        Me.pnlIncluirAlterar.Controls.Add(Me.Label1)
        Me.pnlIncluirAlterar.Controls.Add(Me.lblNova)
        Me.pnlIncluirAlterar.Controls.Add(Me.btnFechar)
        Me.pnlIncluirAlterar.Controls.Add(Me.pnlAtual)
        Me.pnlIncluirAlterar.Controls.Add(Me.btnSalvarSenha)
        Me.pnlIncluirAlterar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIncluirAlterar.Location = New System.Drawing.Point(10, 10)
        Me.pnlIncluirAlterar.Name = "pnlIncluirAlterar"
        Me.pnlIncluirAlterar.Size = New System.Drawing.Size(495, 256)
        Me.pnlIncluirAlterar.TabIndex = 14
        Me.pnlIncluirAlterar.Tag = "location 47; 95"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(44, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(253, 30)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Altere o Nome e/ou Senha do Administrador. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Clique Salvar para compl" & _
    "etar a operação"
        '
        'lblNova
        '
        Me.lblNova.AutoSize = True
        Me.lblNova.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova.ForeColor = System.Drawing.Color.Maroon
        Me.lblNova.Location = New System.Drawing.Point(24, 22)
        Me.lblNova.Name = "lblNova"
        Me.lblNova.Size = New System.Drawing.Size(323, 17)
        Me.lblNova.TabIndex = 27
        Me.lblNova.Text = "Alterar Nome e Senha do ADMINISTRADOR"
        '
        'btnFechar
        '
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.Image = CType(resources.GetObject("btnFechar.Image"), System.Drawing.Image)
        Me.btnFechar.Location = New System.Drawing.Point(377, 133)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(81, 30)
        Me.btnFechar.TabIndex = 26
        Me.btnFechar.Text = "&Fechar"
        Me.btnFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'pnlAtual
        '
        Me.pnlAtual.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAtual.Controls.Add(Me.txtNivel)
        Me.pnlAtual.Controls.Add(Me.Label4)
        Me.pnlAtual.Controls.Add(Me.txtNome)
        Me.pnlAtual.Controls.Add(Me.Label3)
        Me.pnlAtual.Controls.Add(Me.txtSenha)
        Me.pnlAtual.Controls.Add(Me.lblSenhaAtual)
        Me.pnlAtual.Location = New System.Drawing.Point(25, 97)
        Me.pnlAtual.Name = "pnlAtual"
        Me.pnlAtual.Size = New System.Drawing.Size(319, 109)
        Me.pnlAtual.TabIndex = 9
        '
        'txtNivel
        '
        Me.txtNivel.BackColor = System.Drawing.Color.White
        Me.txtNivel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNivel.Location = New System.Drawing.Point(76, 75)
        Me.txtNivel.MaxLength = 15
        Me.txtNivel.Name = "txtNivel"
        Me.txtNivel.ReadOnly = True
        Me.txtNivel.Size = New System.Drawing.Size(225, 22)
        Me.txtNivel.TabIndex = 18
        Me.txtNivel.Text = "Administrador"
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
        'txtSenha
        '
        Me.txtSenha.BackColor = System.Drawing.Color.White
        Me.txtSenha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenha.Location = New System.Drawing.Point(76, 42)
        Me.txtSenha.MaxLength = 15
        Me.txtSenha.Name = "txtSenha"
        Me.txtSenha.Size = New System.Drawing.Size(225, 22)
        Me.txtSenha.TabIndex = 16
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
        Me.btnSalvarSenha.Location = New System.Drawing.Point(375, 178)
        Me.btnSalvarSenha.Name = "btnSalvarSenha"
        Me.btnSalvarSenha.Size = New System.Drawing.Size(83, 28)
        Me.btnSalvarSenha.TabIndex = 20
        Me.btnSalvarSenha.Text = "&Salvar"
        Me.btnSalvarSenha.UseVisualStyleBackColor = True
        '
        'frmSenhaAdministrador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(515, 276)
        Me.Controls.Add(Me.pnlIncluirAlterar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSenhaAdministrador"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom -  gerenciamento da senha do Administrador..."
        Me.pnlIncluirAlterar.ResumeLayout(False)
        Me.pnlIncluirAlterar.PerformLayout()
        Me.pnlAtual.ResumeLayout(False)
        Me.pnlAtual.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlIncluirAlterar As System.Windows.Forms.Panel
    Friend WithEvents lblNova As System.Windows.Forms.Label
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents pnlAtual As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSenha As System.Windows.Forms.TextBox
    Friend WithEvents lblSenhaAtual As System.Windows.Forms.Label
    Friend WithEvents btnSalvarSenha As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNivel As System.Windows.Forms.TextBox
End Class
