<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PainelColapsavel
    Inherits Gizmox.WebGUI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the WebGUI Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlCabecalho = New Gizmox.WebGUI.Forms.Panel()
        Me.PictureBox1 = New Gizmox.WebGUI.Forms.PictureBox()
        Me.lblTitulo = New Gizmox.WebGUI.Forms.Label()
        Me.pnlWrap = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.pnlCabecalho.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlCabecalho
        '
        Me.pnlCabecalho.BackColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlCabecalho.Controls.Add(Me.PictureBox1)
        Me.pnlCabecalho.Controls.Add(Me.lblTitulo)
        Me.pnlCabecalho.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.pnlCabecalho.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnlCabecalho.Name = "pnlCabecalho"
        Me.pnlCabecalho.Size = New System.Drawing.Size(633, 23)
        Me.pnlCabecalho.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.pnlCabecalho, "Clique para expandir/colapsar")
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(609, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Clique para expandir/colapsar")
        '
        'lblTitulo
        '
        Me.lblTitulo.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(11, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(422, 21)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = " "
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTitulo, "Clique para expandir/colapsar")
        '
        'pnlWrap
        '
        Me.pnlWrap.BackColor = System.Drawing.Color.White
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlWrap.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.TopDown
        Me.pnlWrap.Location = New System.Drawing.Point(0, 107)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(633, 5)
        Me.pnlWrap.TabIndex = 1
        '
        'PainelColapsavel
        '
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.pnlCabecalho)
        Me.Size = New System.Drawing.Size(633, 33)
        Me.pnlCabecalho.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlCabecalho As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents lblTitulo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents PictureBox1 As Gizmox.WebGUI.Forms.PictureBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
