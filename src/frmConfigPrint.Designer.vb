<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigPrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigPrint))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnTestar = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnSalvar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.pnlPrint = New System.Windows.Forms.Panel
        Me.grbPapel = New System.Windows.Forms.GroupBox
        Me.rb70 = New System.Windows.Forms.RadioButton
        Me.rb80 = New System.Windows.Forms.RadioButton
        Me.rb56 = New System.Windows.Forms.RadioButton
        Me.grbFonte = New System.Windows.Forms.GroupBox
        Me.rb7 = New System.Windows.Forms.RadioButton
        Me.rb8 = New System.Windows.Forms.RadioButton
        Me.rb6 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbNormal = New System.Windows.Forms.RadioButton
        Me.rbFiscal = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.pnlPrint.SuspendLayout()
        Me.grbPapel.SuspendLayout()
        Me.grbFonte.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Controls.Add(Me.btnTestar)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.btnSalvar)
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Controls.Add(Me.pnlPrint)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(487, 359)
        Me.Panel1.TabIndex = 0
        '
        'btnTestar
        '
        Me.btnTestar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTestar.Location = New System.Drawing.Point(338, 169)
        Me.btnTestar.Name = "btnTestar"
        Me.btnTestar.Size = New System.Drawing.Size(117, 33)
        Me.btnTestar.TabIndex = 26
        Me.btnTestar.Text = "&Testar"
        Me.btnTestar.UseVisualStyleBackColor = True
        Me.btnTestar.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 328)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(335, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Algumas impressoras não aceitam configuração do tamanho da fonte."
        '
        'btnSalvar
        '
        Me.btnSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalvar.Location = New System.Drawing.Point(338, 257)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(117, 56)
        Me.btnSalvar.TabIndex = 24
        Me.btnSalvar.Text = "&Salvar "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Configuração"
        Me.btnSalvar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(338, 45)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(117, 28)
        Me.btnCancelar.TabIndex = 23
        Me.btnCancelar.Text = "S&air"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'pnlPrint
        '
        Me.pnlPrint.BackColor = System.Drawing.Color.Silver
        Me.pnlPrint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPrint.Controls.Add(Me.grbPapel)
        Me.pnlPrint.Controls.Add(Me.grbFonte)
        Me.pnlPrint.Location = New System.Drawing.Point(34, 169)
        Me.pnlPrint.Name = "pnlPrint"
        Me.pnlPrint.Size = New System.Drawing.Size(268, 144)
        Me.pnlPrint.TabIndex = 22
        '
        'grbPapel
        '
        Me.grbPapel.Controls.Add(Me.rb70)
        Me.grbPapel.Controls.Add(Me.rb80)
        Me.grbPapel.Controls.Add(Me.rb56)
        Me.grbPapel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbPapel.ForeColor = System.Drawing.Color.Maroon
        Me.grbPapel.Location = New System.Drawing.Point(15, 12)
        Me.grbPapel.Name = "grbPapel"
        Me.grbPapel.Size = New System.Drawing.Size(226, 43)
        Me.grbPapel.TabIndex = 20
        Me.grbPapel.TabStop = False
        Me.grbPapel.Text = "Bobina"
        '
        'rb70
        '
        Me.rb70.AutoSize = True
        Me.rb70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb70.Location = New System.Drawing.Point(85, 18)
        Me.rb70.Name = "rb70"
        Me.rb70.Size = New System.Drawing.Size(56, 17)
        Me.rb70.TabIndex = 2
        Me.rb70.Text = "70 mm"
        Me.rb70.UseVisualStyleBackColor = True
        '
        'rb80
        '
        Me.rb80.AutoSize = True
        Me.rb80.Checked = True
        Me.rb80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb80.Location = New System.Drawing.Point(158, 18)
        Me.rb80.Name = "rb80"
        Me.rb80.Size = New System.Drawing.Size(56, 17)
        Me.rb80.TabIndex = 1
        Me.rb80.TabStop = True
        Me.rb80.Text = "80 mm"
        Me.rb80.UseVisualStyleBackColor = True
        '
        'rb56
        '
        Me.rb56.AutoSize = True
        Me.rb56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb56.Location = New System.Drawing.Point(9, 18)
        Me.rb56.Name = "rb56"
        Me.rb56.Size = New System.Drawing.Size(56, 17)
        Me.rb56.TabIndex = 0
        Me.rb56.Text = "56 mm"
        Me.rb56.UseVisualStyleBackColor = True
        '
        'grbFonte
        '
        Me.grbFonte.Controls.Add(Me.rb7)
        Me.grbFonte.Controls.Add(Me.rb8)
        Me.grbFonte.Controls.Add(Me.rb6)
        Me.grbFonte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbFonte.ForeColor = System.Drawing.Color.Maroon
        Me.grbFonte.Location = New System.Drawing.Point(15, 73)
        Me.grbFonte.Name = "grbFonte"
        Me.grbFonte.Size = New System.Drawing.Size(226, 53)
        Me.grbFonte.TabIndex = 21
        Me.grbFonte.TabStop = False
        Me.grbFonte.Text = "Fonte"
        '
        'rb7
        '
        Me.rb7.AutoSize = True
        Me.rb7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb7.Location = New System.Drawing.Point(85, 19)
        Me.rb7.Name = "rb7"
        Me.rb7.Size = New System.Drawing.Size(31, 17)
        Me.rb7.TabIndex = 2
        Me.rb7.Text = "7"
        Me.rb7.UseVisualStyleBackColor = True
        '
        'rb8
        '
        Me.rb8.AutoSize = True
        Me.rb8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb8.Location = New System.Drawing.Point(158, 19)
        Me.rb8.Name = "rb8"
        Me.rb8.Size = New System.Drawing.Size(31, 17)
        Me.rb8.TabIndex = 1
        Me.rb8.Text = "8"
        Me.rb8.UseVisualStyleBackColor = True
        '
        'rb6
        '
        Me.rb6.AutoSize = True
        Me.rb6.Checked = True
        Me.rb6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb6.Location = New System.Drawing.Point(9, 19)
        Me.rb6.Name = "rb6"
        Me.rb6.Size = New System.Drawing.Size(31, 17)
        Me.rb6.TabIndex = 0
        Me.rb6.TabStop = True
        Me.rb6.Text = "6"
        Me.rb6.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbNormal)
        Me.GroupBox2.Controls.Add(Me.rbFiscal)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Maroon
        Me.GroupBox2.Location = New System.Drawing.Point(34, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(151, 96)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Selecionar Impressora"
        '
        'rbNormal
        '
        Me.rbNormal.AutoSize = True
        Me.rbNormal.Location = New System.Drawing.Point(18, 60)
        Me.rbNormal.Name = "rbNormal"
        Me.rbNormal.Size = New System.Drawing.Size(64, 17)
        Me.rbNormal.TabIndex = 1
        Me.rbNormal.Text = "Normal"
        Me.rbNormal.UseVisualStyleBackColor = True
        '
        'rbFiscal
        '
        Me.rbFiscal.AutoSize = True
        Me.rbFiscal.Checked = True
        Me.rbFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFiscal.Location = New System.Drawing.Point(18, 18)
        Me.rbFiscal.Name = "rbFiscal"
        Me.rbFiscal.Size = New System.Drawing.Size(58, 17)
        Me.rbFiscal.TabIndex = 0
        Me.rbFiscal.TabStop = True
        Me.rbFiscal.Text = "Fiscal"
        Me.rbFiscal.UseVisualStyleBackColor = True
        '
        'frmConfigPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(507, 379)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfigPrint"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom  -  Selecionar Impressora..."
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlPrint.ResumeLayout(False)
        Me.grbPapel.ResumeLayout(False)
        Me.grbPapel.PerformLayout()
        Me.grbFonte.ResumeLayout(False)
        Me.grbFonte.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlPrint As System.Windows.Forms.Panel
    Friend WithEvents grbPapel As System.Windows.Forms.GroupBox
    Friend WithEvents rb70 As System.Windows.Forms.RadioButton
    Friend WithEvents rb80 As System.Windows.Forms.RadioButton
    Friend WithEvents rb56 As System.Windows.Forms.RadioButton
    Friend WithEvents grbFonte As System.Windows.Forms.GroupBox
    Friend WithEvents rb7 As System.Windows.Forms.RadioButton
    Friend WithEvents rb8 As System.Windows.Forms.RadioButton
    Friend WithEvents rb6 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNormal As System.Windows.Forms.RadioButton
    Friend WithEvents rbFiscal As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnSalvar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnTestar As System.Windows.Forms.Button
End Class
