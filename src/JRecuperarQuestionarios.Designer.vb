<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JRecuperarQuestionarios
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Panel1 As Gizmox.WebGUI.Forms.Panel
        Dim Label4 As Gizmox.WebGUI.Forms.Label
        Dim Panel2 As Gizmox.WebGUI.Forms.Panel
        Dim DataGridViewTextBoxColumn3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.BtFechar = New Gizmox.WebGUI.Forms.Button()
        Me.lblAviso = New Gizmox.WebGUI.Forms.Label()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.lblAnoLectivo = New Gizmox.WebGUI.Forms.Label()
        Me.cmbAnoLectivo = New Gizmox.WebGUI.Forms.ComboBox()
        Me.dgQuestionarios = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtQuestionario = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtNovoNome = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtRecuperar = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Label4 = New Gizmox.WebGUI.Forms.Label()
        Panel2 = New Gizmox.WebGUI.Forms.Panel()
        DataGridViewTextBoxColumn3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        CType(Me.dgQuestionarios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Panel1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Panel1.BorderStyle = CType(3, Gizmox.WebGUI.Forms.BorderStyle)
        Panel1.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Panel1.Controls.Add(Label4)
        Panel1.Controls.Add(Me.BtFechar)
        Panel1.CustomTemplate = "PanelPopUp"
        Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Panel1.Location = New System.Drawing.Point(0, 0)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(640, 26)
        Panel1.TabIndex = 0
        '
        'Label4
        '
        Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.ForeColor = System.Drawing.Color.White
        Label4.Location = New System.Drawing.Point(2, 2)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(288, 21)
        Label4.TabIndex = 0
        Label4.Text = "RECUPERAR QUESTIONÁRIOS DE ANOS ANTERIORES"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtFechar
        '
        Me.BtFechar.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtFechar.BackColor = System.Drawing.Color.White
        Me.BtFechar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtFechar.ForeColor = System.Drawing.Color.Blue
        Me.BtFechar.Location = New System.Drawing.Point(617, 0)
        Me.BtFechar.Name = "BtFechar"
        Me.BtFechar.Size = New System.Drawing.Size(23, 25)
        Me.BtFechar.TabIndex = 3
        Me.BtFechar.Text = "X"
        Me.ToolTip1.SetToolTip(Me.BtFechar, "Fechar")
        '
        'Panel2
        '
        Panel2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Panel2.BorderStyle = CType(3, Gizmox.WebGUI.Forms.BorderStyle)
        Panel2.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Panel2.Controls.Add(Me.lblAviso)
        Panel2.Controls.Add(Me.btnGravar)
        Panel2.CustomTemplate = "PanelPopUp"
        Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Panel2.Location = New System.Drawing.Point(0, 344)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(640, 36)
        Panel2.TabIndex = 0
        '
        'lblAviso
        '
        Me.lblAviso.ForeColor = System.Drawing.Color.White
        Me.lblAviso.Location = New System.Drawing.Point(0, 0)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 0, 0)
        Me.lblAviso.Size = New System.Drawing.Size(604, 36)
        Me.lblAviso.TabIndex = 4
        Me.lblAviso.Text = "Neste ano letivo existem questionários com nome igual aos assinalados a cor." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Para alter" &
    "á-lo, pode editar-se a coluna ""Novo nome""."
        Me.lblAviso.Visible = False
        '
        'btnGravar
        '
        Me.btnGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(617, 11)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 3
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Fechar")
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewTextBoxColumn3.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn3.HeaderText = " "
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn3.Width = 20
        '
        'lblAnoLectivo
        '
        Me.lblAnoLectivo.ForeColor = System.Drawing.Color.Blue
        Me.lblAnoLectivo.Location = New System.Drawing.Point(20, 41)
        Me.lblAnoLectivo.Name = "lblAnoLectivo"
        Me.lblAnoLectivo.Size = New System.Drawing.Size(38, 13)
        Me.lblAnoLectivo.TabIndex = 2
        Me.lblAnoLectivo.Text = "Ano letivo"
        '
        'cmbAnoLectivo
        '
        Me.cmbAnoLectivo.AllowDrag = False
        Me.cmbAnoLectivo.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnoLectivo.FormattingEnabled = True
        Me.cmbAnoLectivo.Location = New System.Drawing.Point(66, 37)
        Me.cmbAnoLectivo.Name = "cmbAnoLectivo"
        Me.cmbAnoLectivo.Size = New System.Drawing.Size(140, 21)
        Me.cmbAnoLectivo.TabIndex = 3
        '
        'dgQuestionarios
        '
        Me.dgQuestionarios.AllowDrag = False
        Me.dgQuestionarios.AllowUserToAddRows = False
        Me.dgQuestionarios.AllowUserToResizeColumns = False
        Me.dgQuestionarios.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgQuestionarios.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgQuestionarios.BackgroundColor = System.Drawing.Color.White
        Me.dgQuestionarios.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.dgQuestionarios.BorderStyle = CType(2, Gizmox.WebGUI.Forms.BorderStyle)
        Me.dgQuestionarios.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgQuestionarios.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgQuestionarios.ColumnHeadersHeight = 26
        Me.dgQuestionarios.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtQuestionario, Me.dgtNovoNome, Me.dgtRecuperar, DataGridViewTextBoxColumn3})
        Me.dgQuestionarios.ItemsPerPage = 30
        Me.dgQuestionarios.Location = New System.Drawing.Point(20, 70)
        Me.dgQuestionarios.Name = "dgQuestionarios"
        Me.dgQuestionarios.RowHeadersVisible = False
        Me.dgQuestionarios.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.DimGray
        Me.dgQuestionarios.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgQuestionarios.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgQuestionarios.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.dgQuestionarios.Size = New System.Drawing.Size(600, 250)
        Me.dgQuestionarios.TabIndex = 3
        '
        'dgtQuestionario
        '
        Me.dgtQuestionario.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtQuestionario.CanGroupBy = False
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(2, 0, 0, 0)
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtQuestionario.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtQuestionario.FillWeight = 45.0!
        Me.dgtQuestionario.HeaderText = "Questionário"
        Me.dgtQuestionario.Name = "dgtQuestionario"
        Me.dgtQuestionario.ReadOnly = True
        '
        'dgtNovoNome
        '
        Me.dgtNovoNome.AllowRowFiltering = False
        Me.dgtNovoNome.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtNovoNome.CanGroupBy = False
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(2, 0, 0, 0)
        Me.dgtNovoNome.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtNovoNome.FillWeight = 45.0!
        Me.dgtNovoNome.HeaderText = "Novo nome"
        Me.dgtNovoNome.Name = "dgtNovoNome"
        '
        'dgtRecuperar
        '
        Me.dgtRecuperar.AllowRowFiltering = False
        Me.dgtRecuperar.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgtRecuperar.CanGroupBy = False
        Me.dgtRecuperar.HeaderText = "Recuperar"
        Me.dgtRecuperar.MinimumWidth = 70
        Me.dgtRecuperar.Name = "dgtRecuperar"
        Me.dgtRecuperar.ToolTipText = "Recuperar questionário"
        Me.dgtRecuperar.Width = 70
        '
        'JRecuperarQuestionarios
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.dgQuestionarios)
        Me.Controls.Add(Me.cmbAnoLectivo)
        Me.Controls.Add(Me.lblAnoLectivo)
        Me.Controls.Add(Panel2)
        Me.Controls.Add(Panel1)
        Me.CustomTemplate = "PopUp"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(640, 370)
        Panel1.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        CType(Me.dgQuestionarios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents BtFechar As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblAnoLectivo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cmbAnoLectivo As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents dgQuestionarios As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtQuestionario As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtRecuperar As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtNovoNome As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblAviso As Gizmox.WebGUI.Forms.Label
End Class
