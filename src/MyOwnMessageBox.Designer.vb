<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyOwnMessageBox
    Inherits InovarMais.Core.Web.FormBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitulo = New Gizmox.WebGUI.Forms.Label()
        Me.lblMensagem = New Gizmox.WebGUI.Forms.Label()
        Me.btnOk = New Gizmox.WebGUI.Forms.Button()
        Dim Panel1 As Gizmox.WebGUI.Forms.Panel = New Gizmox.WebGUI.Forms.Panel()
        Dim Panel2 As Gizmox.WebGUI.Forms.Panel = New Gizmox.WebGUI.Forms.Panel()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Panel1.BackColor = System.Drawing.Color.Blue
        Panel1.Controls.Add(Me.lblTitulo)
        Panel1.CustomTemplate = "PanelPopUp"
        Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(320, 26)
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Panel2.Controls.Add(Me.btnOk)
        Panel2.CustomTemplate = "PanelPopUp"
        Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(320, 32)
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.White
        Me.btnOk.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.btnOk.ForeColor = System.Drawing.Color.Blue
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 32)
        Me.btnOk.Text = "OK"
        '
        'lblMensagem
        '
        Me.lblMensagem.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.lblMensagem.ForeColor = System.Drawing.Color.Blue
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Padding = New Gizmox.WebGUI.Forms.Padding(8)
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MyOwnMessageBox
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Panel2)
        Me.Controls.Add(Panel1)
        Me.CustomTemplate = "PopUp"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(320, 205)
        Panel1.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitulo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblMensagem As Gizmox.WebGUI.Forms.Label
    Friend WithEvents btnOk As Gizmox.WebGUI.Forms.Button
End Class
