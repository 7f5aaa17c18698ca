' Edits one question (Pergunta) of a named questionnaire: PopulateForm loads that questionnaire's
' config for the given anoLetivo, fills the category list and shows the answer-type controls and
' grids for the question. The save button then copies the form back into Valor and raises Save.
' The populated flag stops the radio-button handlers from changing visibility while PopulateForm
' sets the buttons, and dirtyWarning is off during population and on afterwards. PopulateForm must
' run before saving or deleting, since those use sConfig, questionario and Valor. Deleting a grid
' row rewrites Valor at once, without the save checks.
Imports Caracterizacao.Config
Imports Caracterizacao.Helpers
Imports CMP = Caracterizacao.Config
Imports Gizmox.WebGUI.Forms

Public Class ConfigCaraterizacao
  Inherits InovarMais.Core.Web.UserControlBase

#Region "Declarations"
  ''' <summary>
  ''' The question being edited; PopulateForm sets it, and the save and delete handlers change it in
  ''' place rather than building a copy.
  ''' </summary>
  Public Property Valor As CMP.Pergunta
  ''' <summary>
  ''' Built in PopulateForm for the chosen anoLetivo and read again on save, so it is Nothing until
  ''' PopulateForm has run.
  ''' </summary>
  Private sConfig As CMP.ConfigService
  ''' <summary>
  ''' False while PopulateForm sets the radio buttons, so their CheckedChanged handlers return early
  ''' and PopulateForm's own visibility settings stand.
  ''' </summary>
  Private populated = False
  'tips:
  'http://forums.gizmox.com/topic/2203-dropdownlist-with-key/page__fromsearch__1


#End Region

#Region "Inits"
  Public Event Save(l As ListViewItem)

  ''' <summary>
  ''' When True, saving checks the property name for uniqueness and writes it to Valor; after a save
  ''' it turns False and the property box locks.
  ''' </summary>
  Public IamNew As Boolean
  Private questionario As String
#End Region

  Private dirtyWarning As New WarningOnDirty

#Region "Form routines"
  Public Sub New()

    ' This call is required by the Web Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  ''' <summary>
  ''' The save button is hidden here; PopulateForm shows it again for enquadramento questions.
  ''' </summary>
  Public Sub BloquearTudo()
    BloquearControlos()
    txtLegenda.ReadOnly = True
    Me.btnGravar.Visible = False
  End Sub

  ''' <summary>
  ''' Only the category, property, answer-type group and the two check boxes are disabled; the
  ''' grids, the multiple-choice box and the radio buttons get just the No cursor here.
  ''' </summary>
  Public Sub BloquearControlos()
    cbxCategoria.Enabled = False
    cbxCategoria.ForeColor = Drawing.Color.Gray
    cbxCategoria.BorderColor = Drawing.Color.Gray
    cbxCategoria.Cursor = Gizmox.WebGUI.Forms.Cursors.No

    txtPropriadade.Enabled = False
    txtPropriadade.ForeColor = Drawing.Color.Gray
    txtPropriadade.BorderColor = Drawing.Color.Gray
    txtPropriadade.Cursor = Gizmox.WebGUI.Forms.Cursors.No

    gbxTiposDeResposta.Enabled = False
    gbxTiposDeResposta.Cursor = Gizmox.WebGUI.Forms.Cursors.No

    cbOpcoes.Enabled = False
    cbOpcoes.Cursor = Gizmox.WebGUI.Forms.Cursors.No

    cbIntervalos.Enabled = False
    cbIntervalos.Cursor = Gizmox.WebGUI.Forms.Cursors.No

    DGVOpcoes.Cursor = Gizmox.WebGUI.Forms.Cursors.No
    DGIntervalos.Cursor = Gizmox.WebGUI.Forms.Cursors.No
    cbMultiplasEscolhas.Cursor = Gizmox.WebGUI.Forms.Cursors.No
    rbtIntervalos.Cursor = Gizmox.WebGUI.Forms.Cursors.No
    rbtOpcoes.Cursor = Gizmox.WebGUI.Forms.Cursors.No
    rbtValores.Cursor = Gizmox.WebGUI.Forms.Cursors.No
    rbtNumerico.Cursor = Gizmox.WebGUI.Forms.Cursors.No
  End Sub


  ''' <summary>
  ''' Precondition: questionario must name an entry in the config, or FirstOrDefault returns Nothing
  ''' and reading Perguntas throws.
  ''' </summary>
  Sub PopulateForm(ByVal c As CMP.Pergunta, ByVal propriadades As List(Of String), anoLetivo As Integer, isNew As Boolean, questionario As String)
    dirtyWarning.SetWarningsToEnableTo(False)
    dirtyWarning.SetOriginalWarningControlTemplate()

    sConfig = New CMP.ConfigService(anoLetivo)

    Me.questionario = questionario

    Me.IamNew = isNew
    populated = False
    Dim perguntas = sConfig.GetConfig().FirstOrDefault(Function(x) x.Nome = questionario).Perguntas

    ' The enquadramento category is left out, so it cannot be picked for an ordinary question.
    Dim categorias = (From x In perguntas
                   Where x.Categoria <> CMP.DefaultConfig.GetPerguntaEnquadramento.Categoria
                   Select x.Categoria).Distinct()

    cbxCategoria.DataSource = Nothing

    txtCategoria.Lines = categorias.ToArray


    For Each categoria In categorias
      Me.cbxCategoria.Items.Add(categoria)
    Next

    If c.TipoResposta = TiposResposta.Intervalos Then
      rbtIntervalos.Checked = True
      cbIntervalos.Visible = True
      cbOpcoes.Visible = False
    ElseIf c.TipoResposta = TiposResposta.Opcoes Then
      rbtOpcoes.Checked = True
      cbIntervalos.Visible = False
      cbOpcoes.Visible = True
      cbMultiplasEscolhas.Visible = True
    ElseIf c.TipoResposta = TiposResposta.OpcoesMultiplasEscolhas Then
      rbtOpcoes.Checked = True
      cbIntervalos.Visible = False
      cbOpcoes.Visible = True
      cbMultiplasEscolhas.Visible = True
      cbMultiplasEscolhas.Checked = True
    ElseIf c.TipoResposta = TiposResposta.Numerico Then
      rbtNumerico.Checked = True
      cbIntervalos.Visible = False
      cbOpcoes.Visible = False
    Else
      rbtValores.Checked = True
      cbIntervalos.Visible = False
      cbOpcoes.Visible = False
    End If

    ' Enquadramento questions are locked, but the save button and the display-text box stay
    ' usable, so only TextoEnquadramento can really be changed.
    If c.IsEnquadramento Then
      BloquearTudo()
      Me.btnGravar.Visible = True
      cbIntervalos.Visible = False
      cbOpcoes.Visible = False
      cbTextoExibir.Visible = True
      txtTextoExibirEnquadramento.Text = c.TextoEnquadramento
    End If

    ' Radio buttons are already set above, so from here on user clicks toggle the option and
    ' interval panels.
    Me.populated = True

    Me.Valor = c


    cbxCategoria.Text = c.Categoria
    Me.txtLegenda.Text = c.Legenda
    Me.txtPropriadade.Text = c.Propriadade


    If c.TipoResposta = TiposResposta.Intervalos Then
      'intervalos
      For Each t In c.Intervalo

        Me.DGIntervalos.Rows.Add(t.Key, t.Value)

      Next
    ElseIf c.TipoResposta = TiposResposta.Opcoes Then
      For Each t In c.Opcoes
        Me.DGVOpcoes.Rows.Add(t)

      Next
    ElseIf c.TipoResposta = TiposResposta.OpcoesMultiplasEscolhas Then
      For Each t In c.Opcoes
        Me.DGVOpcoes.Rows.Add(t)

      Next
    End If

    ' The property name can only be typed for a new question; existing ones keep theirs.
    txtPropriadade.Enabled = isNew


    dirtyWarning.SetWarningsToEnableTo(True)
  End Sub
#End Region

  Private Sub btnGravar_Click(sender As System.Object, e As System.EventArgs) Handles btnGravar.Click
    Dim nomePropriadade = Me.txtPropriadade.Text
    Dim intervals As New Dictionary(Of String, String)

    ' Rows with an empty cell are skipped and values are trimmed; a repeated start overwrites the
    ' earlier one, e.g. rows (0,10) and (0,20) give {0: 20}.
    For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGIntervalos.Rows
      Dim key = row.Cells(0).Value
      Dim value = row.Cells(1).Value

      If key Is Nothing OrElse value Is Nothing Then Continue For

      If key = "" OrElse value = "" Then Continue For

      intervals(key.ToString().Trim) = value.ToString().Trim
    Next

    ' Starts and ends are parsed as Double in the current culture. A non-numeric cell stops the
    ' save before anything is written to Valor.
    If intervals.Keys.Concat(intervals.Values).Any(Function(x) Not IsNumber(x)) Then
      MyMsg.W("Os intervalos devem ser valores numéricos.")
      Return
    End If

    If IamNew Then
      ' The name must be unique among all questions of this questionnaire, compared exactly as
      ' typed (untrimmed, case-sensitive).
      Dim propriadades As IEnumerable(Of String) = sConfig.GetConfig().FirstOrDefault(Function(x) x.Nome = questionario).Perguntas. _
                                                 Select(Function(x) x.Propriadade).Distinct()

      If propriadades.Contains(nomePropriadade) Then
        MyMsg.W("Já existe uma propriadade com o mesmo nome.")
        Me.txtPropriadade.Focus()
        Return
      End If

      Me.Valor.Propriadade = nomePropriadade
    End If

    ' Intervals and options are both written whatever the answer type, so a question can keep data
    ' for a type it no longer uses.
    Me.Valor.ParaAgregacao = True

    Me.Valor.Categoria = cbxCategoria.Text
    Me.Valor.Legenda = Me.txtLegenda.Text
    Me.Valor.TipoResposta = GetTipoResposta()


    'intervalos
    Me.Valor.Legenda = txtLegenda.Text
    Me.Valor.Intervalo = intervals

    'opcoes
    Dim opcoes As New List(Of String)
    For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGVOpcoes.Rows
      If row.Cells(0).Value = "" Then Continue For
      opcoes.Add(row.Cells(0).Value)
    Next
    Me.Valor.Opcoes = opcoes

    Me.Valor.TextoEnquadramento = Me.txtTextoExibirEnquadramento.Text

    ' Takes the order of the first question already in the chosen category; for a new category
    ' nothing matches and OrdemDaCategoria keeps its value.
    Dim daCategoria As CMP.Pergunta = sConfig.GetConfig().FirstOrDefault(Function(x) x.Nome = questionario).Perguntas.FirstOrDefault(Function(x) x.Categoria = Me.Valor.Categoria)
    If daCategoria Is Nothing = False Then
      Me.Valor.OrdemDaCategoria = daCategoria.OrdemDaCategoria
    End If

    ' Tag is handed over as the ListViewItem argument, so the handler receives whatever item the
    ' host stored in Tag.
    RaiseEvent Save(Tag)

    IamNew = False
    txtPropriadade.Enabled = IamNew


  End Sub

  ''' <summary>
  ''' Example: "12" and "-3.5" (in a culture using a dot) give True, "abc" gives False.
  ''' </summary>
  Private Function IsNumber(value As String) As Boolean
    Dim number As Double
    Return Double.TryParse(value, number)
  End Function

  ''' <summary>
  ''' Restores only category, legend and property text from Valor; grids and answer type are left as
  ''' they are.
  ''' </summary>
  Sub Reset()
    cbxCategoria.Text = Me.Valor.Categoria
    Me.txtLegenda.Text = Me.Valor.Legenda
    Me.txtPropriadade.Text = Me.Valor.Propriadade



    If Me.Valor.Intervalo Is Nothing Then
    Else


    End If
  End Sub

  Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
    For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGIntervalos.Rows
      ' A Nothing cell also equals "" here, so a new blank row is added only when every row is
      ' complete, keeping at most one empty row.
      If row.Cells(0).Value = "" OrElse row.Cells(1).Value = "" Then Return
    Next

    Me.DGIntervalos.Rows.Add("", "")
  End Sub

  Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
    If Me.DGIntervalos.CurrentRow Is Nothing Then Return
    Me.DeleteIntervalos()
  End Sub

  ''' <summary>
  ''' Callers check CurrentRow first. Valor.Intervalo is rebuilt from the remaining rows at once,
  ''' untrimmed and without the numeric check that saving applies.
  ''' </summary>
  Private Sub DeleteIntervalos()
    Me.DGIntervalos.Rows.RemoveAt(DGIntervalos.CurrentRow.Index)

    Dim intervalos As New Dictionary(Of String, String)
    'propriadade
    If Me.Valor.CreatedByUser Then
      Me.Valor.Propriadade = txtPropriadade.Text
    End If

    Me.Valor.Legenda = txtLegenda.Text

    'intervalos
    For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGIntervalos.Rows

      If row.Cells(0).Value = "" OrElse row.Cells(1).Value = "" Then

      Else
        intervalos(row.Cells(0).Value) = row.Cells(1).Value
      End If

    Next

    Me.Valor.Intervalo = intervalos
  End Sub


  ''' <summary>
  ''' Same pattern as DeleteIntervalos: remove the current row, then rewrite Valor.Opcoes from the
  ''' rows left, skipping empty cells.
  ''' </summary>
  Private Sub DeleteOpcoes()
    Me.DGVOpcoes.Rows.RemoveAt(DGVOpcoes.CurrentRow.Index)
    Dim opcoes As New List(Of String)
    'propriadade
    If Me.Valor.CreatedByUser Then
      Me.Valor.Propriadade = txtPropriadade.Text
    End If

    Me.Valor.Legenda = txtLegenda.Text

    'opcoes
    For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGVOpcoes.Rows

      If row.Cells(0).Value = "" Then

      Else
        opcoes.Add(row.Cells(0).Value)
      End If

    Next

    Me.Valor.Opcoes = opcoes
  End Sub

  Private Sub rbtIntervalos_CheckedChanged(sender As Object, e As EventArgs) Handles rbtIntervalos.CheckedChanged
    If Not populated Then Return
    Me.cbIntervalos.Visible = True
    Me.cbOpcoes.Visible = False

  End Sub

  Private Sub rbtOpcoes_CheckedChanged(sender As Object, e As EventArgs) Handles rbtOpcoes.CheckedChanged
    If Not populated Then Return
    Me.cbIntervalos.Visible = False
    Me.cbOpcoes.Visible = True

  End Sub

  Private Sub rbtValores_CheckedChanged(sender As Object, e As EventArgs) Handles rbtValores.CheckedChanged
    If Not populated Then Return
    Me.cbIntervalos.Visible = False
    Me.cbOpcoes.Visible = False

  End Sub

  Private Sub rbtNumerico_CheckedChanged(sender As Object, e As EventArgs) Handles rbtNumerico.CheckedChanged
    If Not populated Then Return
    Me.cbIntervalos.Visible = False
    Me.cbOpcoes.Visible = False

  End Sub

  Private Sub btnAddOpcao_Click(sender As System.Object, e As System.EventArgs) Handles btnAddOpcao.Click
    For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGVOpcoes.Rows
      ' As with intervals, a blank option row is added only when no existing row is empty.
      If row.Cells(0).Value = "" Then Return
    Next

    Me.DGVOpcoes.Rows.Add("")
  End Sub

  Private Sub btnDelOpcao_Click(sender As System.Object, e As System.EventArgs) Handles btnDelOpcao.Click
    If Me.DGVOpcoes.CurrentRow Is Nothing Then Return
    Me.DeleteOpcoes()
  End Sub

  ''' <summary>
  ''' Falls back to Valores when none of the other three buttons is checked.
  ''' </summary>
  Public Function GetTipoResposta() As Integer


    ' The multiple-choice box counts only with Opções chosen; elsewhere it is hidden.
    If rbtOpcoes.Checked AndAlso cbMultiplasEscolhas.Checked Then
      Return TiposResposta.OpcoesMultiplasEscolhas
    ElseIf rbtIntervalos.Checked Then
      Return TiposResposta.Intervalos
    ElseIf rbtOpcoes.Checked Then

      Return TiposResposta.Opcoes
    ElseIf rbtNumerico.Checked Then

      Return TiposResposta.Numerico
    Else

      Return TiposResposta.Valores
    End If

  End Function

  Private Sub cbMultiplasEscolhas_CheckedChanged(sender As Object, e As EventArgs) Handles cbMultiplasEscolhas.CheckedChanged

  End Sub


  ''' <summary>
  ''' Hands btnGravar and the whole control to dirtyWarning once the control loads; PopulateForm
  ''' toggles the warnings around its own changes.
  ''' </summary>
  Private Sub ConfigCaraterizacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    dirtyWarning.SetWarningControl(btnGravar)
    dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {Me})
  End Sub
End Class
