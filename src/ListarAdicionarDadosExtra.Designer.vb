<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ListarAdicionarDadosExtra
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.pnlWrap = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.Panel2 = New Gizmox.WebGUI.Forms.Panel()
        Me.btnEliminar = New Gizmox.WebGUI.Forms.Button()
        Me.btnReDisponibilizar = New Gizmox.WebGUI.Forms.Button()
        Me.btnPerguntasSemResposta = New Gizmox.WebGUI.Forms.Button()
        Me.Button2 = New Gizmox.WebGUI.Forms.Button()
        Me.btnImprimir = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.CustomTemplate = "BtSoTexto"
        Me.btnSave.Location = New System.Drawing.Point(523, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(56, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Tag = "IgnoreByReflection"
        Me.btnSave.Text = "Gravar"
        '
        'pnlWrap
        '
        Me.pnlWrap.AutoScroll = True
        Me.pnlWrap.BackColor = System.Drawing.Color.White
        Me.pnlWrap.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlWrap.Location = New System.Drawing.Point(0, 31)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(660, 513)
        Me.pnlWrap.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(1, -47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(883, 35)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.Panel2.Controls.Add(Me.btnEliminar)
        Me.Panel2.Controls.Add(Me.btnReDisponibilizar)
        Me.Panel2.Controls.Add(Me.btnPerguntasSemResposta)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.btnImprimir)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(885, 31)
        Me.Panel2.TabIndex = 5
        '
        'btnEliminar
        '
        Me.btnEliminar.CustomTemplate = "BtSoTexto"
        Me.btnEliminar.Location = New System.Drawing.Point(419, 4)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(67, 23)
        Me.btnEliminar.TabIndex = 1
        Me.btnEliminar.Tag = "IgnoreByReflection"
        Me.btnEliminar.Text = "Eliminar"
        Me.ToolTip1.SetToolTip(Me.btnEliminar, "Eliminar irreversivelmente todas as respostas.")
        '
        'btnReDisponibilizar
        '
        Me.btnReDisponibilizar.CustomTemplate = "BtSoTexto"
        Me.btnReDisponibilizar.Location = New System.Drawing.Point(279, 4)
        Me.btnReDisponibilizar.Name = "btnReDisponibilizar"
        Me.btnReDisponibilizar.Size = New System.Drawing.Size(136, 23)
        Me.btnReDisponibilizar.TabIndex = 1
        Me.btnReDisponibilizar.Tag = "IgnoreByReflection"
        Me.btnReDisponibilizar.Text = "Voltar a disponibilizar"
        Me.ToolTip1.SetToolTip(Me.btnReDisponibilizar, "Clicar neste botão volta a disponibilizar o questionário ao aluno, no inovar cons" &
        "ulta.")
        Me.btnReDisponibilizar.Visible = False
        '
        'btnPerguntasSemResposta
        '
        Me.btnPerguntasSemResposta.CustomTemplate = "BtSoTexto"
        Me.btnPerguntasSemResposta.Location = New System.Drawing.Point(136, 4)
        Me.btnPerguntasSemResposta.Name = "btnPerguntasSemResposta"
        Me.btnPerguntasSemResposta.Size = New System.Drawing.Size(138, 23)
        Me.btnPerguntasSemResposta.TabIndex = 3
        Me.btnPerguntasSemResposta.Tag = "IgnoreByReflection"
        Me.btnPerguntasSemResposta.Text = "Perguntas s/resposta"
        '
        'Button2
        '
        Me.Button2.CustomTemplate = "BtSoTexto"
        Me.Button2.Location = New System.Drawing.Point(587, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Tag = "IgnoreByReflection"
        Me.Button2.Text = "Cancelar"
        Me.ToolTip1.SetToolTip(Me.Button2, "Cancela as alterações que ainda não foram gravadas.")
        '
        'btnImprimir
        '
        Me.btnImprimir.CustomTemplate = "BtSoTexto"
        Me.btnImprimir.Location = New System.Drawing.Point(5, 4)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(127, 23)
        Me.btnImprimir.TabIndex = 1
        Me.btnImprimir.Tag = "IgnoreByReflection"
        Me.btnImprimir.Text = "Imprimir formulário"
        '
        'ListarAdicionarDadosExtra
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(0)
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(660, 544)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnImprimir As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Button2 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnPerguntasSemResposta As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnReDisponibilizar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents btnEliminar As Gizmox.WebGUI.Forms.Button

End Class
