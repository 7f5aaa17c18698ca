<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigCaraterizacao
    Inherits InovarMais.Core.Web.UserControlBase
    
    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
        
    End Sub
    
    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer
    
    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.txtLegenda = New Gizmox.WebGUI.Forms.TextBox()
        Me.GroupBox3 = New Gizmox.WebGUI.Forms.GroupBox()
        Me.GroupBox2 = New Gizmox.WebGUI.Forms.GroupBox()
        Me.cbxCategoria = New Gizmox.WebGUI.Forms.ComboBox()
        Me.txtCategoria = New Gizmox.WebGUI.Forms.TextBox()
        Me.cbIntervalos = New Gizmox.WebGUI.Forms.GroupBox()
        Me.Button1 = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.DGIntervalos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.colInicio = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.colFim = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.cbTextoExibir = New Gizmox.WebGUI.Forms.GroupBox()
        Me.txtTextoExibirEnquadramento = New Gizmox.WebGUI.Forms.TextBox()
        Me.gbxTiposDeResposta = New Gizmox.WebGUI.Forms.GroupBox()
        Me.rbtNumerico = New Gizmox.WebGUI.Forms.RadioButton()
        Me.rbtValores = New Gizmox.WebGUI.Forms.RadioButton()
        Me.rbtIntervalos = New Gizmox.WebGUI.Forms.RadioButton()
        Me.rbtOpcoes = New Gizmox.WebGUI.Forms.RadioButton()
        Me.cbOpcoes = New Gizmox.WebGUI.Forms.GroupBox()
        Me.btnAddOpcao = New Gizmox.WebGUI.Forms.Button()
        Me.btnDelOpcao = New Gizmox.WebGUI.Forms.Button()
        Me.DGVOpcoes = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.cbMultiplasEscolhas = New Gizmox.WebGUI.Forms.CheckBox()
        Me.GroupBox4 = New Gizmox.WebGUI.Forms.GroupBox()
        Me.txtPropriadade = New Gizmox.WebGUI.Forms.TextBox()
        Me.Button3 = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.cbIntervalos.SuspendLayout()
        CType(Me.DGIntervalos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.cbTextoExibir.SuspendLayout()
        Me.gbxTiposDeResposta.SuspendLayout()
        Me.cbOpcoes.SuspendLayout()
        CType(Me.DGVOpcoes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGravar
        '
        Me.btnGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGravar.Location = New System.Drawing.Point(818, 11)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(25, 23)
        Me.btnGravar.TabIndex = 3
        Me.btnGravar.Text = "G"
        '
        'txtLegenda
        '
        Me.txtLegenda.AllowDrag = False
        Me.txtLegenda.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.txtLegenda.Location = New System.Drawing.Point(5, 32)
        Me.txtLegenda.Name = "txtLegenda"
        Me.txtLegenda.Size = New System.Drawing.Size(118, 20)
        Me.txtLegenda.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.GroupBox3.Controls.Add(Me.txtLegenda)
        Me.GroupBox3.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.GroupBox3.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox3.Location = New System.Drawing.Point(147, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(129, 108)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Legenda"
        '
        'GroupBox2
        '
        Me.GroupBox2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.GroupBox2.Controls.Add(Me.cbxCategoria)
        Me.GroupBox2.Controls.Add(Me.txtCategoria)
        Me.GroupBox2.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.GroupBox2.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox2.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(140, 108)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Secção"
        '
        'cbxCategoria
        '
        Me.cbxCategoria.AllowDrag = False
        Me.cbxCategoria.AutoCompleteMode = Gizmox.WebGUI.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxCategoria.FormattingEnabled = True
        Me.cbxCategoria.Location = New System.Drawing.Point(3, 34)
        Me.cbxCategoria.Name = "cbxCategoria"
        Me.cbxCategoria.Size = New System.Drawing.Size(131, 21)
        Me.cbxCategoria.TabIndex = 1
        '
        'txtCategoria
        '
        Me.txtCategoria.AllowDrag = False
        Me.txtCategoria.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.txtCategoria.Location = New System.Drawing.Point(6, 84)
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.Size = New System.Drawing.Size(131, 20)
        Me.txtCategoria.TabIndex = 0
        Me.txtCategoria.Visible = False
        '
        'cbIntervalos
        '
        Me.cbIntervalos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.cbIntervalos.Controls.Add(Me.Button1)
        Me.cbIntervalos.Controls.Add(Me.btnAdd)
        Me.cbIntervalos.Controls.Add(Me.DGIntervalos)
        Me.cbIntervalos.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.cbIntervalos.ForeColor = System.Drawing.Color.Gray
        Me.cbIntervalos.Location = New System.Drawing.Point(551, 3)
        Me.cbIntervalos.Name = "cbIntervalos"
        Me.cbIntervalos.Size = New System.Drawing.Size(257, 107)
        Me.cbIntervalos.TabIndex = 2
        Me.cbIntervalos.TabStop = False
        Me.cbIntervalos.Text = "Intervalos Numéricos"
        Me.cbIntervalos.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.CustomTemplate = "BtApagar_Style"
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(229, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "X"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAdd.Location = New System.Drawing.Point(203, 17)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(25, 23)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "+"
        '
        'DGIntervalos
        '
        Me.DGIntervalos.AllowDrag = False
        Me.DGIntervalos.AllowUserToAddRows = False
        Me.DGIntervalos.AllowUserToDeleteRows = False
        Me.DGIntervalos.AllowUserToResizeColumns = False
        Me.DGIntervalos.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGIntervalos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGIntervalos.BackgroundColor = System.Drawing.Color.White
        Me.DGIntervalos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.DGIntervalos.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DGIntervalos.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGIntervalos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGIntervalos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.colInicio, Me.colFim, Me.DataGridViewTextBoxColumn1})
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGIntervalos.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGIntervalos.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DGIntervalos.ExpansionIndicator = Gizmox.WebGUI.Forms.ShowExpansionIndicator.Show
        Me.DGIntervalos.Location = New System.Drawing.Point(3, 17)
        Me.DGIntervalos.Name = "DGIntervalos"
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Gray
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGIntervalos.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGIntervalos.RowHeadersVisible = False
        Me.DGIntervalos.RowHeadersWidth = 50
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGIntervalos.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGIntervalos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGIntervalos.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGIntervalos.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGIntervalos.Size = New System.Drawing.Size(251, 87)
        Me.DGIntervalos.TabIndex = 1
        Me.DGIntervalos.UseInternalPaging = False
        '
        'colInicio
        '
        Me.colInicio.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 20, 0)
        Me.colInicio.DefaultCellStyle = DataGridViewCellStyle6
        Me.colInicio.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.colInicio.HeaderText = "Início"
        Me.colInicio.Name = "colInicio"
        Me.colInicio.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.colInicio.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colFim
        '
        Me.colFim.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle7.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.colFim.DefaultCellStyle = DataGridViewCellStyle7
        Me.colFim.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.colFim.HeaderText = "Fim"
        Me.colFim.Name = "colFim"
        Me.colFim.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.colFim.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = " "
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 26
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cbTextoExibir)
        Me.Panel1.Controls.Add(Me.gbxTiposDeResposta)
        Me.Panel1.Controls.Add(Me.cbOpcoes)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.btnGravar)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.cbIntervalos)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(857, 118)
        Me.Panel1.TabIndex = 1
        '
        'cbTextoExibir
        '
        Me.cbTextoExibir.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.cbTextoExibir.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.cbTextoExibir.Controls.Add(Me.txtTextoExibirEnquadramento)
        Me.cbTextoExibir.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.cbTextoExibir.ForeColor = System.Drawing.Color.Gray
        Me.cbTextoExibir.Location = New System.Drawing.Point(551, 3)
        Me.cbTextoExibir.Name = "cbTextoExibir"
        Me.cbTextoExibir.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.cbTextoExibir.Size = New System.Drawing.Size(257, 107)
        Me.cbTextoExibir.TabIndex = 2
        Me.cbTextoExibir.TabStop = False
        Me.cbTextoExibir.Text = "Texto a exibir"
        Me.cbTextoExibir.Visible = False
        '
        'txtTextoExibirEnquadramento
        '
        Me.txtTextoExibirEnquadramento.AllowDrag = False
        Me.txtTextoExibirEnquadramento.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.txtTextoExibirEnquadramento.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.txtTextoExibirEnquadramento.Location = New System.Drawing.Point(5, 19)
        Me.txtTextoExibirEnquadramento.Multiline = True
        Me.txtTextoExibirEnquadramento.Name = "txtTextoExibirEnquadramento"
        Me.txtTextoExibirEnquadramento.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.txtTextoExibirEnquadramento.Size = New System.Drawing.Size(247, 83)
        Me.txtTextoExibirEnquadramento.TabIndex = 0
        '
        'gbxTiposDeResposta
        '
        Me.gbxTiposDeResposta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.gbxTiposDeResposta.Controls.Add(Me.rbtNumerico)
        Me.gbxTiposDeResposta.Controls.Add(Me.rbtValores)
        Me.gbxTiposDeResposta.Controls.Add(Me.rbtIntervalos)
        Me.gbxTiposDeResposta.Controls.Add(Me.rbtOpcoes)
        Me.gbxTiposDeResposta.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.gbxTiposDeResposta.ForeColor = System.Drawing.Color.Gray
        Me.gbxTiposDeResposta.Location = New System.Drawing.Point(409, 3)
        Me.gbxTiposDeResposta.Name = "gbxTiposDeResposta"
        Me.gbxTiposDeResposta.Size = New System.Drawing.Size(137, 108)
        Me.gbxTiposDeResposta.TabIndex = 2
        Me.gbxTiposDeResposta.TabStop = False
        Me.gbxTiposDeResposta.Text = "Tipo de resposta"
        '
        'rbtNumerico
        '
        Me.rbtNumerico.Location = New System.Drawing.Point(13, 82)
        Me.rbtNumerico.Name = "rbtNumerico"
        Me.rbtNumerico.Size = New System.Drawing.Size(121, 17)
        Me.rbtNumerico.TabIndex = 4
        Me.rbtNumerico.Text = "Numérico"
        '
        'rbtValores
        '
        Me.rbtValores.Location = New System.Drawing.Point(13, 61)
        Me.rbtValores.Name = "rbtValores"
        Me.rbtValores.Size = New System.Drawing.Size(121, 17)
        Me.rbtValores.TabIndex = 4
        Me.rbtValores.Text = "Texto livre"
        '
        'rbtIntervalos
        '
        Me.rbtIntervalos.Location = New System.Drawing.Point(13, 19)
        Me.rbtIntervalos.Name = "rbtIntervalos"
        Me.rbtIntervalos.Size = New System.Drawing.Size(121, 17)
        Me.rbtIntervalos.TabIndex = 4
        Me.rbtIntervalos.Text = "Intervalos"
        '
        'rbtOpcoes
        '
        Me.rbtOpcoes.Location = New System.Drawing.Point(13, 40)
        Me.rbtOpcoes.Name = "rbtOpcoes"
        Me.rbtOpcoes.Size = New System.Drawing.Size(121, 17)
        Me.rbtOpcoes.TabIndex = 4
        Me.rbtOpcoes.Text = "Opções"
        '
        'cbOpcoes
        '
        Me.cbOpcoes.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.cbOpcoes.Controls.Add(Me.btnAddOpcao)
        Me.cbOpcoes.Controls.Add(Me.btnDelOpcao)
        Me.cbOpcoes.Controls.Add(Me.DGVOpcoes)
        Me.cbOpcoes.Controls.Add(Me.cbMultiplasEscolhas)
        Me.cbOpcoes.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.cbOpcoes.ForeColor = System.Drawing.Color.Gray
        Me.cbOpcoes.Location = New System.Drawing.Point(551, 3)
        Me.cbOpcoes.Name = "cbOpcoes"
        Me.cbOpcoes.Size = New System.Drawing.Size(192, 108)
        Me.cbOpcoes.TabIndex = 2
        Me.cbOpcoes.TabStop = False
        Me.cbOpcoes.Text = "Opções"
        Me.cbOpcoes.Visible = False
        '
        'btnAddOpcao
        '
        Me.btnAddOpcao.BackColor = System.Drawing.Color.White
        Me.btnAddOpcao.CustomTemplate = "BtAdicionar_Style"
        Me.btnAddOpcao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddOpcao.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddOpcao.Location = New System.Drawing.Point(138, 30)
        Me.btnAddOpcao.Name = "btnAddOpcao"
        Me.btnAddOpcao.Size = New System.Drawing.Size(25, 23)
        Me.btnAddOpcao.TabIndex = 3
        Me.btnAddOpcao.Text = "+"
        '
        'btnDelOpcao
        '
        Me.btnDelOpcao.BackColor = System.Drawing.Color.White
        Me.btnDelOpcao.CustomTemplate = "BtApagar_Style"
        Me.btnDelOpcao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelOpcao.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDelOpcao.Location = New System.Drawing.Point(164, 30)
        Me.btnDelOpcao.Name = "btnDelOpcao"
        Me.btnDelOpcao.Size = New System.Drawing.Size(25, 23)
        Me.btnDelOpcao.TabIndex = 3
        Me.btnDelOpcao.Text = "X"
        '
        'DGVOpcoes
        '
        Me.DGVOpcoes.AllowDrag = False
        Me.DGVOpcoes.AllowUserToAddRows = False
        Me.DGVOpcoes.AllowUserToDeleteRows = False
        Me.DGVOpcoes.AllowUserToResizeColumns = False
        Me.DGVOpcoes.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGVOpcoes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DGVOpcoes.BackgroundColor = System.Drawing.Color.White
        Me.DGVOpcoes.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.DGVOpcoes.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DGVOpcoes.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGVOpcoes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGVOpcoes.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn4})
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGVOpcoes.DefaultCellStyle = DataGridViewCellStyle10
        Me.DGVOpcoes.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DGVOpcoes.ExpansionIndicator = Gizmox.WebGUI.Forms.ShowExpansionIndicator.Show
        Me.DGVOpcoes.Location = New System.Drawing.Point(3, 34)
        Me.DGVOpcoes.Name = "DGVOpcoes"
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Gray
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGVOpcoes.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DGVOpcoes.RowHeadersVisible = False
        Me.DGVOpcoes.RowHeadersWidth = 50
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGVOpcoes.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DGVOpcoes.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGVOpcoes.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGVOpcoes.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGVOpcoes.Size = New System.Drawing.Size(186, 71)
        Me.DGVOpcoes.TabIndex = 1
        Me.DGVOpcoes.UseInternalPaging = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle13.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 20, 0)
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DataGridViewTextBoxColumn2.HeaderText = "Opções"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 200
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = " "
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 26
        '
        'cbMultiplasEscolhas
        '
        Me.cbMultiplasEscolhas.AutoSize = True
        Me.cbMultiplasEscolhas.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.cbMultiplasEscolhas.ForeColor = System.Drawing.Color.Blue
        Me.cbMultiplasEscolhas.Location = New System.Drawing.Point(3, 17)
        Me.cbMultiplasEscolhas.Name = "cbMultiplasEscolhas"
        Me.cbMultiplasEscolhas.Size = New System.Drawing.Size(186, 17)
        Me.cbMultiplasEscolhas.TabIndex = 4
        Me.cbMultiplasEscolhas.Text = "Múltiplas Escolhas"
        '
        'GroupBox4
        '
        Me.GroupBox4.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.GroupBox4.Controls.Add(Me.txtPropriadade)
        Me.GroupBox4.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.GroupBox4.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox4.Location = New System.Drawing.Point(280, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(129, 108)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Propriedade"
        '
        'txtPropriadade
        '
        Me.txtPropriadade.AllowDrag = False
        Me.txtPropriadade.Location = New System.Drawing.Point(6, 32)
        Me.txtPropriadade.Name = "txtPropriadade"
        Me.txtPropriadade.Size = New System.Drawing.Size(118, 20)
        Me.txtPropriadade.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Location = New System.Drawing.Point(81, 24)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "X"
        '
        'ConfigCaraterizacao
        '
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(857, 118)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.cbIntervalos.ResumeLayout(False)
        CType(Me.DGIntervalos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.cbTextoExibir.ResumeLayout(False)
        Me.gbxTiposDeResposta.ResumeLayout(False)
        Me.cbOpcoes.ResumeLayout(False)
        CType(Me.DGVOpcoes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents txtLegenda As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents GroupBox3 As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents GroupBox2 As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents cbIntervalos As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents txtCategoria As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents DGIntervalos As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents colInicio As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents colFim As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Button1 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents GroupBox4 As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents cbOpcoes As Gizmox.WebGUI.Forms.GroupBox
    Private WithEvents DGVOpcoes As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbxTiposDeResposta As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents rbtValores As Gizmox.WebGUI.Forms.RadioButton
    Friend WithEvents rbtIntervalos As Gizmox.WebGUI.Forms.RadioButton
    Friend WithEvents rbtOpcoes As Gizmox.WebGUI.Forms.RadioButton
    Friend WithEvents txtPropriadade As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents btnAddOpcao As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Button3 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnDelOpcao As Gizmox.WebGUI.Forms.Button
    Friend WithEvents cbMultiplasEscolhas As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents cbxCategoria As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents rbtNumerico As Gizmox.WebGUI.Forms.RadioButton
    Friend WithEvents cbTextoExibir As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents txtTextoExibirEnquadramento As Gizmox.WebGUI.Forms.TextBox
End Class
