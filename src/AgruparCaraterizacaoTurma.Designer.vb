<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AgruparCaraterizacaoTurma
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.SuspendLayout()
        '
        'AgruparCaraterizacaoTurma
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(CType(2, Short))
        Me.Margin = New Gizmox.WebGUI.Forms.Padding(0, 1, 0, 0)
        Me.MaximumSize = New System.Drawing.Size(867, 0)
        Me.Size = New System.Drawing.Size(852, 42)
        Me.Text = "CaraterizacaoTurma"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
