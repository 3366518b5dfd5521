<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiLucroAnual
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiLucroAnual))
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.lblTotalLucro = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rpViewLucro = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.dgv2 = New System.Windows.Forms.DataGridView()
        Me.pnlDown = New System.Windows.Forms.Panel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabTotal = New System.Windows.Forms.TabPage()
        Me.tabItem = New System.Windows.Forms.TabPage()
        Me.pnlUp.SuspendLayout()
        CType(Me.dgv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDown.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabTotal.SuspendLayout()
        Me.tabItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlUp.Controls.Add(Me.Label3)
        Me.pnlUp.Controls.Add(Me.lblPeriodo)
        Me.pnlUp.Controls.Add(Me.lblTotalLucro)
        Me.pnlUp.Controls.Add(Me.Label2)
        Me.pnlUp.Controls.Add(Me.Label1)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(0, 0)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(884, 30)
        Me.pnlUp.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(301, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Período: "
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodo.ForeColor = System.Drawing.Color.Black
        Me.lblPeriodo.Location = New System.Drawing.Point(353, 8)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(63, 15)
        Me.lblPeriodo.TabIndex = 3
        Me.lblPeriodo.Text = "lblPeriodo"
        '
        'lblTotalLucro
        '
        Me.lblTotalLucro.AutoSize = True
        Me.lblTotalLucro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLucro.Location = New System.Drawing.Point(579, 9)
        Me.lblTotalLucro.Name = "lblTotalLucro"
        Me.lblTotalLucro.Size = New System.Drawing.Size(32, 13)
        Me.lblTotalLucro.TabIndex = 2
        Me.lblTotalLucro.Text = "0,00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(527, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = " Total..:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lucro nas Vendas/Saídas do estoque"
        '
        'rpViewLucro
        '
        Me.rpViewLucro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rpViewLucro.DocumentMapWidth = 74
        Me.rpViewLucro.Location = New System.Drawing.Point(3, 3)
        Me.rpViewLucro.Name = "rpViewLucro"
        Me.rpViewLucro.Size = New System.Drawing.Size(850, 480)
        Me.rpViewLucro.TabIndex = 3
        '
        'dgv2
        '
        Me.dgv2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv2.Location = New System.Drawing.Point(3, 3)
        Me.dgv2.MultiSelect = False
        Me.dgv2.Name = "dgv2"
        Me.dgv2.ReadOnly = True
        Me.dgv2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv2.Size = New System.Drawing.Size(850, 480)
        Me.dgv2.TabIndex = 5
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.Silver
        Me.pnlDown.Controls.Add(Me.tabMain)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(0, 30)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDown.Size = New System.Drawing.Size(884, 532)
        Me.pnlDown.TabIndex = 6
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabTotal)
        Me.tabMain.Controls.Add(Me.tabItem)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(10, 10)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(864, 512)
        Me.tabMain.TabIndex = 0
        '
        'tabTotal
        '
        Me.tabTotal.Controls.Add(Me.rpViewLucro)
        Me.tabTotal.Location = New System.Drawing.Point(4, 22)
        Me.tabTotal.Name = "tabTotal"
        Me.tabTotal.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTotal.Size = New System.Drawing.Size(856, 486)
        Me.tabTotal.TabIndex = 0
        Me.tabTotal.Text = "Totais do Lucro"
        Me.tabTotal.UseVisualStyleBackColor = True
        '
        'tabItem
        '
        Me.tabItem.Controls.Add(Me.dgv2)
        Me.tabItem.Location = New System.Drawing.Point(4, 22)
        Me.tabItem.Name = "tabItem"
        Me.tabItem.Padding = New System.Windows.Forms.Padding(3)
        Me.tabItem.Size = New System.Drawing.Size(856, 486)
        Me.tabItem.TabIndex = 1
        Me.tabItem.Text = "Lucro por Item"
        Me.tabItem.UseVisualStyleBackColor = True
        '
        'mdiLucroAnual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlUp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mdiLucroAnual"
        Me.Text = "EstoqueCupom  -  Lucro  na Saída ou Venda"
        Me.pnlUp.ResumeLayout(False)
        Me.pnlUp.PerformLayout()
        CType(Me.dgv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDown.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabTotal.ResumeLayout(False)
        Me.tabItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents lblTotalLucro As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents rpViewLucro As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents dgv2 As System.Windows.Forms.DataGridView
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabTotal As System.Windows.Forms.TabPage
    Friend WithEvents tabItem As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
