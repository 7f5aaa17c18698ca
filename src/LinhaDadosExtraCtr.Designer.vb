<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinhaDadosExtraCtr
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
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents lblLegenda As Gizmox.WebGUI.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlWrap = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblLegenda = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'pnlWrap
        '
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlWrap.Location = New System.Drawing.Point(131, 0)
        Me.pnlWrap.Margin = New Gizmox.WebGUI.Forms.Padding(8, 0, 0, 0)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(497, 49)
        Me.pnlWrap.TabIndex = 0
        '
        'lblLegenda
        '
        Me.lblLegenda.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.lblLegenda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegenda.ForeColor = System.Drawing.Color.Blue
        Me.lblLegenda.Location = New System.Drawing.Point(0, 0)
        Me.lblLegenda.Margin = New Gizmox.WebGUI.Forms.Padding(0, 6, 0, 0)
        Me.lblLegenda.Name = "lblLegenda"
        Me.lblLegenda.Size = New System.Drawing.Size(131, 49)
        Me.lblLegenda.TabIndex = 1
        Me.lblLegenda.Text = " "
        Me.lblLegenda.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinhaDadosExtraCtr
        '
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.lblLegenda)
        Me.Size = New System.Drawing.Size(628, 49)
        Me.ResumeLayout(False)

    End Sub

End Class
