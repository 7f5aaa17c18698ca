<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IndicadorControl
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
        Me.Label = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.lblValor = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'Label
        '
        Me.Label.AutoSize = True
        Me.Label.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label.Location = New System.Drawing.Point(0, 0)
        Me.Label.Name = "Label"
        Me.Label.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 4, 0)
        Me.Label.Size = New System.Drawing.Size(14, 13)
        Me.Label.TabIndex = 0
        Me.Label.Text = " "
        Me.Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValor
        '
        Me.lblValor.BackColor = System.Drawing.Color.White
        Me.lblValor.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblValor.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.lblValor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblValor.Location = New System.Drawing.Point(55, 0)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(34, 22)
        Me.lblValor.TabIndex = 1
        Me.lblValor.Text = " "
        Me.lblValor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IndicadorControl
        '
        Me.AutoSize = True
        Me.Controls.Add(Me.Label)
        Me.Controls.Add(Me.lblValor)
        Me.Margin = New Gizmox.WebGUI.Forms.Padding(0, 2, 2, 3)
        Me.Size = New System.Drawing.Size(89, 22)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label As Gizmox.WebGUI.Forms.Label
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents lblValor As Gizmox.WebGUI.Forms.Label

End Class
