<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListarLinhasConfiguracao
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListarLinhasConfiguracao))
        Me.lvConfig = New Gizmox.WebGUI.Forms.ListView()
        Me.colCategoria = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colLegenda = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colPropriadade = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colTotal = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colMedia = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colIntervalo = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colAgregacao = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.ColumnHeader3 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colApagar = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.ColumnHeader1 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.Button1 = New Gizmox.WebGUI.Forms.Button()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.btnRecuperarQuestionarios = New Gizmox.WebGUI.Forms.Button()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.btnEditarQuestionario = New Gizmox.WebGUI.Forms.Button()
        Me.btnRemoverQuestionario = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdicionarQuestionario = New Gizmox.WebGUI.Forms.Button()
        Me.cbxQuestionarios = New Gizmox.WebGUI.Forms.ComboBox()
        Me.linkManual = New Gizmox.WebGUI.Forms.LinkLabel()
        Me.ContextMenu1 = New Gizmox.WebGUI.Forms.ContextMenu()
        Me.miSubirSeccao = New Gizmox.WebGUI.Forms.MenuItem()
        Me.miDescerSeccao = New Gizmox.WebGUI.Forms.MenuItem()
        Me.MenuItem4 = New Gizmox.WebGUI.Forms.MenuItem()
        Me.miSubirLegenda = New Gizmox.WebGUI.Forms.MenuItem()
        Me.miDescerLegenda = New Gizmox.WebGUI.Forms.MenuItem()
        Me.MenuItem3 = New Gizmox.WebGUI.Forms.MenuItem()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvConfig
        '
        Me.lvConfig.AllowDrop = True
        Me.lvConfig.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lvConfig.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer)))
        Me.lvConfig.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
        Me.lvConfig.Columns.AddRange(New Gizmox.WebGUI.Forms.ColumnHeader() {Me.colCategoria, Me.colLegenda, Me.colPropriadade, Me.colTotal, Me.colMedia, Me.colIntervalo, Me.colAgregacao, Me.ColumnHeader3, Me.colApagar, Me.ColumnHeader1})
        Me.lvConfig.CustomTemplate = "NoStyler"
        Me.lvConfig.DataMember = Nothing
        Me.lvConfig.FullRowSelect = True
        Me.lvConfig.HeaderStyle = Gizmox.WebGUI.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvConfig.Location = New System.Drawing.Point(1, 81)
        Me.lvConfig.Name = "lvConfig"
        Me.lvConfig.SelectOnRightClick = True
        Me.lvConfig.Size = New System.Drawing.Size(997, 431)
        Me.lvConfig.TabIndex = 0
        '
        'colCategoria
        '
        Me.colCategoria.Text = "Secção"
        Me.colCategoria.Width = 140
        '
        'colLegenda
        '
        Me.colLegenda.Text = "Legenda"
        Me.colLegenda.Width = 262
        '
        'colPropriadade
        '
        Me.colPropriadade.Text = "Propriedade"
        Me.colPropriadade.Width = 140
        '
        'colTotal
        '
        Me.colTotal.Text = "Total"
        Me.colTotal.Type = Gizmox.WebGUI.Forms.ListViewColumnType.CheckBox
        Me.colTotal.Width = 38
        '
        'colMedia
        '
        Me.colMedia.Text = "Média"
        Me.colMedia.Type = Gizmox.WebGUI.Forms.ListViewColumnType.CheckBox
        Me.colMedia.Width = 38
        '
        'colIntervalo
        '
        Me.colIntervalo.Text = "Intervalos"
        Me.colIntervalo.Width = 170
        '
        'colAgregacao
        '
        Me.colAgregacao.Text = "Agregação"
        Me.colAgregacao.Type = Gizmox.WebGUI.Forms.ListViewColumnType.CheckBox
        Me.colAgregacao.Width = 64
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Ativa"
        Me.ColumnHeader3.Type = Gizmox.WebGUI.Forms.ListViewColumnType.CheckBox
        Me.ColumnHeader3.Width = 38
        '
        'colApagar
        '
        Me.colApagar.Text = ""
        Me.colApagar.Type = Gizmox.WebGUI.Forms.ListViewColumnType.CheckBox
        Me.colApagar.Width = 24
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Icon
        Me.ColumnHeader1.Width = 30
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.CustomStyle = "F"
        Me.Button1.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(5, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(143, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Adicionar pergunta"
        '
        'Panel1
        '
        Me.Panel1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.Panel1.Controls.Add(Me.btnRecuperarQuestionarios)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnEditarQuestionario)
        Me.Panel1.Controls.Add(Me.btnRemoverQuestionario)
        Me.Panel1.Controls.Add(Me.btnAdicionarQuestionario)
        Me.Panel1.Controls.Add(Me.cbxQuestionarios)
        Me.Panel1.Controls.Add(Me.linkManual)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(999, 81)
        Me.Panel1.TabIndex = 1
        '
        'btnRecuperarQuestionarios
        '
        Me.btnRecuperarQuestionarios.BackColor = System.Drawing.Color.White
        Me.btnRecuperarQuestionarios.CustomStyle = "F"
        Me.btnRecuperarQuestionarios.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnRecuperarQuestionarios.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecuperarQuestionarios.ForeColor = System.Drawing.Color.Blue
        Me.btnRecuperarQuestionarios.Location = New System.Drawing.Point(619, 8)
        Me.btnRecuperarQuestionarios.Name = "btnRecuperarQuestionarios"
        Me.btnRecuperarQuestionarios.Size = New System.Drawing.Size(75, 21)
        Me.btnRecuperarQuestionarios.TabIndex = 1
        Me.btnRecuperarQuestionarios.Text = "Recuperar"
        Me.ToolTip1.SetToolTip(Me.btnRecuperarQuestionarios, "Recuperar questionários de anos anteriores")
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.Color.Firebrick
        Me.Label2.Location = New System.Drawing.Point(160, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(826, 47)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(15, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 21)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Questionário"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEditarQuestionario
        '
        Me.btnEditarQuestionario.BackColor = System.Drawing.Color.White
        Me.btnEditarQuestionario.CustomStyle = "F"
        Me.btnEditarQuestionario.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnEditarQuestionario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditarQuestionario.ForeColor = System.Drawing.Color.Blue
        Me.btnEditarQuestionario.Location = New System.Drawing.Point(539, 8)
        Me.btnEditarQuestionario.Name = "btnEditarQuestionario"
        Me.btnEditarQuestionario.Size = New System.Drawing.Size(75, 21)
        Me.btnEditarQuestionario.TabIndex = 1
        Me.btnEditarQuestionario.Text = "Renomear"
        '
        'btnRemoverQuestionario
        '
        Me.btnRemoverQuestionario.BackColor = System.Drawing.Color.White
        Me.btnRemoverQuestionario.CustomStyle = "F"
        Me.btnRemoverQuestionario.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnRemoverQuestionario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoverQuestionario.ForeColor = System.Drawing.Color.Blue
        Me.btnRemoverQuestionario.Location = New System.Drawing.Point(461, 8)
        Me.btnRemoverQuestionario.Name = "btnRemoverQuestionario"
        Me.btnRemoverQuestionario.Size = New System.Drawing.Size(73, 21)
        Me.btnRemoverQuestionario.TabIndex = 1
        Me.btnRemoverQuestionario.Text = "Remover "
        '
        'btnAdicionarQuestionario
        '
        Me.btnAdicionarQuestionario.BackColor = System.Drawing.Color.White
        Me.btnAdicionarQuestionario.CustomStyle = "F"
        Me.btnAdicionarQuestionario.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnAdicionarQuestionario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdicionarQuestionario.ForeColor = System.Drawing.Color.Blue
        Me.btnAdicionarQuestionario.Location = New System.Drawing.Point(384, 8)
        Me.btnAdicionarQuestionario.Name = "btnAdicionarQuestionario"
        Me.btnAdicionarQuestionario.Size = New System.Drawing.Size(73, 21)
        Me.btnAdicionarQuestionario.TabIndex = 1
        Me.btnAdicionarQuestionario.Text = "Adicionar"
        '
        'cbxQuestionarios
        '
        Me.cbxQuestionarios.AllowDrag = False
        Me.cbxQuestionarios.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxQuestionarios.FormattingEnabled = True
        Me.cbxQuestionarios.Location = New System.Drawing.Point(104, 8)
        Me.cbxQuestionarios.Name = "cbxQuestionarios"
        Me.cbxQuestionarios.Size = New System.Drawing.Size(265, 21)
        Me.cbxQuestionarios.TabIndex = 3
        '
        'linkManual
        '
        Me.linkManual.AutoSize = True
        Me.linkManual.LinkColor = System.Drawing.Color.Blue
        Me.linkManual.Location = New System.Drawing.Point(913, 5)
        Me.linkManual.Name = "linkManual"
        Me.linkManual.Size = New System.Drawing.Size(56, 13)
        Me.linkManual.TabIndex = 2
        Me.linkManual.TabStop = True
        Me.linkManual.Text = "Ajuda"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New Gizmox.WebGUI.Forms.MenuItem() {Me.miSubirSeccao, Me.miDescerSeccao, Me.MenuItem4, Me.miSubirLegenda, Me.miDescerLegenda})
        '
        'miSubirSeccao
        '
        Me.miSubirSeccao.Index = 0
        Me.miSubirSeccao.Text = "Subir Secção"
        '
        'miDescerSeccao
        '
        Me.miDescerSeccao.Index = 1
        Me.miDescerSeccao.Text = "Descer Secção"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'miSubirLegenda
        '
        Me.miSubirLegenda.Index = 3
        Me.miSubirLegenda.Text = "Subir Legenda"
        '
        'miDescerLegenda
        '
        Me.miDescerLegenda.Index = 4
        Me.miDescerLegenda.Text = "Descer Legenda"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = -1
        '
        'Me
        '
        Me.BackColor = System.Drawing.Color.White
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(0)
        Me.Controls.Add(Me.lvConfig)
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(999, 516)
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvConfig As Gizmox.WebGUI.Forms.ListView
    Friend WithEvents colCategoria As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colLegenda As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colTotal As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colMedia As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colIntervalo As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents Button1 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents colPropriadade As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents ColumnHeader3 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents ContextMenu1 As Gizmox.WebGUI.Forms.ContextMenu
    Friend WithEvents miSubirSeccao As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents miDescerSeccao As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents MenuItem4 As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents miSubirLegenda As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents MenuItem3 As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents miDescerLegenda As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents colApagar As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents linkManual As Gizmox.WebGUI.Forms.LinkLabel
    Friend WithEvents colAgregacao As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents cbxQuestionarios As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents btnAdicionarQuestionario As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnRemoverQuestionario As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents btnEditarQuestionario As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents btnRecuperarQuestionarios As Gizmox.WebGUI.Forms.Button
End Class
