<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MostrarCaraterizacaoTurma
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlWrap = New Gizmox.WebGUI.Forms.Panel()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.Button3 = New Gizmox.WebGUI.Forms.Button()
        Me.linkManual = New Gizmox.WebGUI.Forms.LinkLabel()
        Me.Button2 = New Gizmox.WebGUI.Forms.Button()
        Me.Button1 = New Gizmox.WebGUI.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlWrap
        '
        Me.pnlWrap.AutoScroll = True
        Me.pnlWrap.BackColor = System.Drawing.Color.White
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlWrap.Location = New System.Drawing.Point(0, 27)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(897, 425)
        Me.pnlWrap.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.linkManual)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(655, 27)
        Me.Panel1.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.CustomStyle = "F"
        Me.Button3.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Standard
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Blue
        Me.Button3.Location = New System.Drawing.Point(424, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(133, 23)
        Me.Button3.TabIndex = 1
        Me.Button3.Tag = "IgnoreByReflection"
        Me.Button3.Text = "Imprimir formulário"
        '
        'linkManual
        '
        Me.linkManual.AutoSize = True
        Me.linkManual.ClientMode = False
        Me.linkManual.LinkColor = System.Drawing.Color.Blue
        Me.linkManual.Location = New System.Drawing.Point(809, 7)
        Me.linkManual.Name = "linkManual"
        Me.linkManual.Size = New System.Drawing.Size(56, 13)
        Me.linkManual.TabIndex = 1
        Me.linkManual.TabStop = True
        Me.linkManual.Text = "Manual"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.CustomStyle = "F"
        Me.Button2.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Standard
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Blue
        Me.Button2.Location = New System.Drawing.Point(216, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(201, 23)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Excel caracterização turma"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.CustomStyle = "F"
        Me.Button1.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Standard
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(8, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(201, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Imprimir caracterização turma"
        '
        'MostrarCaraterizacaoTurma
        '
        Me.BackColor = System.Drawing.Color.White
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(885, 452)
        Me.Text = "CaraterizacaoTurma"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Button1 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Button2 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents linkManual As Gizmox.WebGUI.Forms.LinkLabel
    Friend WithEvents Button3 As Gizmox.WebGUI.Forms.Button

End Class
