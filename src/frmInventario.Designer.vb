<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventario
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDia = New System.Windows.Forms.DateTimePicker()
        Me.btnCriarInventario = New System.Windows.Forms.Button()
        Me.btnSalvarInventario = New System.Windows.Forms.Button()
        Me.dGridInventario = New System.Windows.Forms.DataGridView()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.pnlDown = New System.Windows.Forms.Panel()
        CType(Me.dGridInventario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUp.SuspendLayout()
        Me.pnlDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFechar
        '
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.Location = New System.Drawing.Point(570, 10)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(130, 30)
        Me.btnFechar.TabIndex = 4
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
        Me.Label2.Size = New System.Drawing.Size(200, 18)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Inventário do Estoque"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "Dia do inventário:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(540, 13)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "Digite na coluna CONTADO a quantidade contada de cada item e salve: ela passa a ser o estoque atual do item."
        '
        'dtpDia
        '
        Me.dtpDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDia.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDia.Location = New System.Drawing.Point(140, 56)
        Me.dtpDia.Name = "dtpDia"
        Me.dtpDia.Size = New System.Drawing.Size(120, 22)
        Me.dtpDia.TabIndex = 0
        '
        'btnCriarInventario
        '
        Me.btnCriarInventario.BackColor = System.Drawing.Color.Transparent
        Me.btnCriarInventario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCriarInventario.Location = New System.Drawing.Point(280, 52)
        Me.btnCriarInventario.Name = "btnCriarInventario"
        Me.btnCriarInventario.Size = New System.Drawing.Size(130, 30)
        Me.btnCriarInventario.TabIndex = 1
        Me.btnCriarInventario.Text = "&Criar Inventário"
        Me.btnCriarInventario.UseVisualStyleBackColor = False
        '
        'btnSalvarInventario
        '
        Me.btnSalvarInventario.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvarInventario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarInventario.Location = New System.Drawing.Point(570, 52)
        Me.btnSalvarInventario.Name = "btnSalvarInventario"
        Me.btnSalvarInventario.Size = New System.Drawing.Size(130, 30)
        Me.btnSalvarInventario.TabIndex = 3
        Me.btnSalvarInventario.Text = "&Salvar Contagem"
        Me.btnSalvarInventario.UseVisualStyleBackColor = False
        '
        'dGridInventario
        '
        Me.dGridInventario.AllowUserToAddRows = False
        Me.dGridInventario.AllowUserToDeleteRows = False
        Me.dGridInventario.AllowUserToResizeRows = False
        Me.dGridInventario.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dGridInventario.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dGridInventario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dGridInventario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dGridInventario.Location = New System.Drawing.Point(10, 10)
        Me.dGridInventario.MultiSelect = False
        Me.dGridInventario.Name = "dGridInventario"
        Me.dGridInventario.RowHeadersVisible = False
        Me.dGridInventario.Size = New System.Drawing.Size(670, 300)
        Me.dGridInventario.TabIndex = 2
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.LightGray
        Me.pnlUp.Controls.Add(Me.Label2)
        Me.pnlUp.Controls.Add(Me.Label1)
        Me.pnlUp.Controls.Add(Me.Label3)
        Me.pnlUp.Controls.Add(Me.dtpDia)
        Me.pnlUp.Controls.Add(Me.btnCriarInventario)
        Me.pnlUp.Controls.Add(Me.btnSalvarInventario)
        Me.pnlUp.Controls.Add(Me.btnFechar)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(10, 10)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(712, 120)
        Me.pnlUp.TabIndex = 37
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.LightGray
        Me.pnlDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDown.Controls.Add(Me.dGridInventario)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(10, 130)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDown.Size = New System.Drawing.Size(712, 322)
        Me.pnlDown.TabIndex = 38
        '
        'frmInventario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(732, 462)
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlUp)
        Me.MinimizeBox = False
        Me.Name = "frmInventario"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "EstoqueCupom  -  inventário..."
        CType(Me.dGridInventario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUp.ResumeLayout(False)
        Me.pnlUp.PerformLayout()
        Me.pnlDown.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dGridInventario As System.Windows.Forms.DataGridView
    Friend WithEvents dtpDia As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCriarInventario As System.Windows.Forms.Button
    Friend WithEvents btnSalvarInventario As System.Windows.Forms.Button
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
End Class
