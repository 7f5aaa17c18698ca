<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinhaCaraterizacaoTurma
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlWrap = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.pnlMetodos = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblLegenda = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'pnlWrap
        '
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlWrap.Location = New System.Drawing.Point(11, 0)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(830, 39)
        Me.pnlWrap.TabIndex = 0
        '
        'pnlMetodos
        '
        Me.pnlMetodos.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.pnlMetodos.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.pnlMetodos.Location = New System.Drawing.Point(841, 0)
        Me.pnlMetodos.Name = "pnlMetodos"
        Me.pnlMetodos.Size = New System.Drawing.Size(10, 39)
        Me.pnlMetodos.TabIndex = 1
        '
        'lblLegenda
        '
        Me.lblLegenda.AutoSize = True
        Me.lblLegenda.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.lblLegenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegenda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLegenda.Location = New System.Drawing.Point(0, 0)
        Me.lblLegenda.Margin = New Gizmox.WebGUI.Forms.Padding(0, 4, 0, 0)
        Me.lblLegenda.Name = "lblLegenda"
        Me.lblLegenda.Size = New System.Drawing.Size(11, 13)
        Me.lblLegenda.TabIndex = 2
        Me.lblLegenda.Text = " "
        '
        'LinhaCaraterizacaoTurma
        '
        Me.BackColor = System.Drawing.Color.White
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Transparent, System.Drawing.Color.Transparent, System.Drawing.Color.Transparent, System.Drawing.Color.LightSteelBlue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Bottom
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.pnlMetodos)
        Me.Controls.Add(Me.lblLegenda)
        Me.Margin = New Gizmox.WebGUI.Forms.Padding(3, 4, 3, 0)
        Me.Size = New System.Drawing.Size(851, 39)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents pnlMetodos As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents lblLegenda As Gizmox.WebGUI.Forms.Label

End Class
