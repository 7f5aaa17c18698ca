<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JMostraCaraterizacaoTurma
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.Panel2 = New Gizmox.WebGUI.Forms.Panel()
        Me.MostrarCaraterizacaoTurma1 = New GUICaracterizacao.MostrarCaraterizacaoTurma()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkRed
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(897, 100)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 100)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(897, 192)
        Me.Panel2.TabIndex = 1
        '
        'MostrarCaraterizacaoTurma1
        '
        Me.MostrarCaraterizacaoTurma1.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.MostrarCaraterizacaoTurma1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MostrarCaraterizacaoTurma1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.MostrarCaraterizacaoTurma1.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Me.MostrarCaraterizacaoTurma1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.MostrarCaraterizacaoTurma1.Location = New System.Drawing.Point(0, 0)
        Me.MostrarCaraterizacaoTurma1.Name = "MostrarCaraterizacaoTurma1"
        Me.MostrarCaraterizacaoTurma1.Size = New System.Drawing.Size(897, 457)
        Me.MostrarCaraterizacaoTurma1.TabIndex = 0
        Me.MostrarCaraterizacaoTurma1.Text = "CaracterizacaoTurma"
        '
        'JMostraCaraterizacaoTurma
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.MostrarCaraterizacaoTurma1)
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Size = New System.Drawing.Size(897, 457)
        Me.StartPosition = Gizmox.WebGUI.Forms.FormStartPosition.CenterScreen
        Me.Text = "Caracterização Turma"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents MostrarCaraterizacaoTurma1 As GUICaracterizacao.MostrarCaraterizacaoTurma

End Class
