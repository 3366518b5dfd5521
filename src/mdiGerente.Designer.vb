<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiGerente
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiGerente))
        Me.tstMain = New System.Windows.Forms.ToolStrip()
        Me.tstRecalcular = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstLista = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstSaida = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstLucro = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstRentabilidade = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstGiro = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstAjuda = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstFechar = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.picPeriodo = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDiaInicial = New System.Windows.Forms.MaskedTextBox()
        Me.txtDiaFinal = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tstMain.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.picPeriodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tstMain
        '
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstRecalcular, Me.ToolStripSeparator13, Me.tstLista, Me.ToolStripSeparator15, Me.tstSaida, Me.ToolStripSeparator11, Me.tstLucro, Me.ToolStripSeparator12, Me.tstRentabilidade, Me.ToolStripSeparator10, Me.tstGiro, Me.ToolStripSeparator14, Me.tstAjuda, Me.ToolStripSeparator1, Me.tstFechar})
        Me.tstMain.Location = New System.Drawing.Point(0, 0)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.Size = New System.Drawing.Size(984, 38)
        Me.tstMain.TabIndex = 6
        Me.tstMain.Text = "ToolStrip"
        '
        'tstRecalcular
        '
        Me.tstRecalcular.Image = CType(resources.GetObject("tstRecalcular.Image"), System.Drawing.Image)
        Me.tstRecalcular.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstRecalcular.Name = "tstRecalcular"
        Me.tstRecalcular.Size = New System.Drawing.Size(99, 35)
        Me.tstRecalcular.Text = "Análise dos Itens"
        Me.tstRecalcular.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstRecalcular.ToolTipText = "Listagem dos Itens e suas características - baseado na data de hoje."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 38)
        '
        'tstLista
        '
        Me.tstLista.Image = CType(resources.GetObject("tstLista.Image"), System.Drawing.Image)
        Me.tstLista.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstLista.Name = "tstLista"
        Me.tstLista.Size = New System.Drawing.Size(80, 35)
        Me.tstLista.Text = "Listar Análise"
        Me.tstLista.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstLista.Visible = False
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 38)
        Me.ToolStripSeparator15.Visible = False
        '
        'tstSaida
        '
        Me.tstSaida.Image = CType(resources.GetObject("tstSaida.Image"), System.Drawing.Image)
        Me.tstSaida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSaida.Name = "tstSaida"
        Me.tstSaida.Size = New System.Drawing.Size(77, 35)
        Me.tstSaida.Text = "Saída/Venda"
        Me.tstSaida.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstSaida.ToolTipText = "Vendas ou saídas do estoque - conforme o Período selecionado."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 38)
        '
        'tstLucro
        '
        Me.tstLucro.Image = CType(resources.GetObject("tstLucro.Image"), System.Drawing.Image)
        Me.tstLucro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstLucro.Name = "tstLucro"
        Me.tstLucro.Size = New System.Drawing.Size(73, 35)
        Me.tstLucro.Text = "Lucro Bruto"
        Me.tstLucro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstLucro.ToolTipText = "Lucro Bruto acumulado nas saídas do estoque - conforme o Período selecion" & _
    "ado."
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 38)
        '
        'tstRentabilidade
        '
        Me.tstRentabilidade.Image = CType(resources.GetObject("tstRentabilidade.Image"), System.Drawing.Image)
        Me.tstRentabilidade.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstRentabilidade.Name = "tstRentabilidade"
        Me.tstRentabilidade.Size = New System.Drawing.Size(83, 35)
        Me.tstRentabilidade.Text = "Rentabilidade"
        Me.tstRentabilidade.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstRentabilidade.ToolTipText = "Rentabilidade ($saída / $entrada) dos itens do estoque - baseada na data de hoj" & _
    "e."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 38)
        '
        'tstGiro
        '
        Me.tstGiro.Image = CType(resources.GetObject("tstGiro.Image"), System.Drawing.Image)
        Me.tstGiro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstGiro.Name = "tstGiro"
        Me.tstGiro.Size = New System.Drawing.Size(95, 35)
        Me.tstGiro.Text = "Giro do Estoque"
        Me.tstGiro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstGiro.ToolTipText = "Giro do Estoque   -  conforme o Período selecionado."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 38)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'tstFechar
        '
        Me.tstFechar.Image = CType(resources.GetObject("tstFechar.Image"), System.Drawing.Image)
        Me.tstFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstFechar.Name = "tstFechar"
        Me.tstFechar.Size = New System.Drawing.Size(46, 35)
        Me.tstFechar.Text = "Fechar"
        Me.tstFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstFechar.ToolTipText = "Fechar a janela de gerenciamento."
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 640)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(984, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'picPeriodo
        '
        Me.picPeriodo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPeriodo.Image = CType(resources.GetObject("picPeriodo.Image"), System.Drawing.Image)
        Me.picPeriodo.Location = New System.Drawing.Point(525, 9)
        Me.picPeriodo.Name = "picPeriodo"
        Me.picPeriodo.Size = New System.Drawing.Size(16, 16)
        Me.picPeriodo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPeriodo.TabIndex = 15
        Me.picPeriodo.TabStop = False
        Me.ToolTip.SetToolTip(Me.picPeriodo, "Usar o período completo do estoque.")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.picPeriodo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtDiaInicial)
        Me.Panel1.Controls.Add(Me.txtDiaFinal)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 37)
        Me.Panel1.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(363, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Final: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(195, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Inicial: "
        '
        'txtDiaInicial
        '
        Me.txtDiaInicial.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaInicial.Location = New System.Drawing.Point(237, 6)
        Me.txtDiaInicial.Mask = "00/00/0000"
        Me.txtDiaInicial.Name = "txtDiaInicial"
        Me.txtDiaInicial.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaInicial.Size = New System.Drawing.Size(105, 23)
        Me.txtDiaInicial.TabIndex = 12
        Me.txtDiaInicial.ValidatingType = GetType(Date)
        '
        'txtDiaFinal
        '
        Me.txtDiaFinal.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDiaFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaFinal.Location = New System.Drawing.Point(401, 6)
        Me.txtDiaFinal.Mask = "00/00/0000"
        Me.txtDiaFinal.Name = "txtDiaFinal"
        Me.txtDiaFinal.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDiaFinal.Size = New System.Drawing.Size(105, 23)
        Me.txtDiaFinal.TabIndex = 11
        Me.txtDiaFinal.ValidatingType = GetType(Date)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(65, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Período em análise "
        '
        'mdiGerente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(984, 662)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tstMain)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "mdiGerente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "EstoqueCupom - Análise Gerencial do Estoque "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.picPeriodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tstMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tstRentabilidade As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstGiro As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstLucro As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstRecalcular As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstSaida As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstLista As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstAjuda As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDiaInicial As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDiaFinal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents picPeriodo As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
