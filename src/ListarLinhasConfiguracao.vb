' Lets a user maintain one school year's questionnaires and the questions (Pergunta) in each,
' saving every change through ConfigService. PopulateForm must run first: it stores helper and the
' mode flag, loads the year's list into Questionarios, fills the combo box and draws the selected
' questionnaire, held in Questionario, as one list view row per question. Check boxes, the
' expandable detail panel, drag and drop, the move menu and row deletion edit the Pergunta objects
' in place, then save the whole list. The Populated flag keeps the combo box's change event from
' redrawing the grid while code sets its selection.
Imports Caracterizacao.Config
Imports InovarMais.Core
Imports InovarMais.Core.Web.Extensions.UI
Imports Caracterizacao.Helpers
Imports InovarMais.Core.Web.Style
Imports Gizmox.WebGUI.Common.Resources
Imports ServiceStack.Text
Imports Gizmox.WebGUI.Forms

Public Class ListarLinhasConfiguracao
    Inherits InovarMais.Core.Web.UserControlBase

    ''' <summary>
    ''' False while code is setting the combo box's data source or selection, so
    ''' cbxQuestionarios_SelectedValueChanged returns without redrawing the grid.
    ''' </summary>
    Private Populated As Boolean = False

    Public Event Save()
    ''' <summary>
    ''' Created in PopulateForm for helper.AnoLetivo. Every save in this control writes the full
    ''' Questionarios list through it.
    ''' </summary>
    Dim sConfig As ConfigService
    Dim helper As AppHelper

    ''' <summary>
    ''' Hides the questionnaire picker and the add, remove and edit questionnaire buttons. The
    ''' question rows and their controls are left as they are.
    ''' </summary>
    Public Sub SetReadOnly()

        Label1.Visible = False
        cbxQuestionarios.Enabled = False
        cbxQuestionarios.Visible = False
        btnAdicionarQuestionario.Visible = False
        btnRemoverQuestionario.Visible = False
        btnEditarQuestionario.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the manual link and uses the normal blocking rules (isInovar False).
    ''' </summary>
    Public Sub PopulateForm(ByVal helper As AppHelper)
        PopulateForm(helper, True)
    End Sub

    ''' <summary>
    ''' Uses the normal blocking rules (isInovar False).
    ''' </summary>
    Public Sub PopulateForm(ByVal helper As AppHelper, ByVal mostraManual As Boolean)
        PopulateForm(helper, mostraManual, False)
    End Sub

    ''' <summary>
    ''' helper and _isInovar are stored before any row is built, because AddItemToListView reads
    ''' both.
    ''' </summary>
    Public Sub PopulateForm(ByVal helper As AppHelper, ByVal mostraManual As Boolean, ByVal isInovar As Boolean)

        Me.helper = helper
        linkManual.Visible = mostraManual
        _isInovar = isInovar
        sConfig = New ConfigService(helper.AnoLetivo)
        ' Replaces the in-memory list with what the service returns for the year. Any unsaved row
        ' edits are discarded.
        Me.Questionarios = sConfig.GetConfig
        FillCbxQuestionarios()

        ' Finds the questionnaire whose ID matches the combo selection. This is Nothing when the
        ' year has none, and FillGrid then shows an empty grid.
        Questionario = Questionarios.FirstOrDefault(Function(x) x.ID = cbxQuestionarios.SelectedValue)
        FillGrid(Questionario)

    End Sub

    ''' <summary>
    ''' Rebuilds the combo box from Questionarios, one ID/Nome pair per entry bound as Key and
    ''' Value. It selects the first questionnaire and makes it the current Questionario, so every
    ''' caller ends with the first entry selected unless it reselects afterwards.
    ''' </summary>
    Private Sub FillCbxQuestionarios()

        Dim dt As New DataTable
        dt.SetStructure(Of String, String)()

        For Each q In GetNomeQuestionarios()
            dt.Rows.Add(q.ID, q.Nome)
        Next

        ' Populated = False stops SelectedValueChanged from filling the grid while the data source
        ' and first selection are set. With no questionnaires nothing is selected.
        Populated = False
        dt.AcceptChanges()
        cbxQuestionarios.SetDataSource(dt, "Key", "Value")
        ' The null-conditional gives Nothing when the list is empty, which leaves nothing
        ' selected.
        cbxQuestionarios.SelectedValue = GetNomeQuestionarios.FirstOrDefault()?.ID
        Populated = True
        ' Questionario is set directly because the change event was suppressed while the selection
        ' was made.
        Questionario = Questionarios.FirstOrDefault(Function(x) x.ID = cbxQuestionarios.SelectedValue)

    End Sub


    ''' <summary>
    ''' Returns the distinct property names of the questions not created by the user. The detail
    ''' panel receives them in PopulateForm.
    ''' </summary>
    Private Function GetPropriadades(ByVal Questionario As Questionario) As List(Of String)

        Return Questionario.Perguntas.
                Where(Function(x) x.CreatedByUser = False).
                Select(Function(x) x.Propriadade).Distinct.ToList

    End Function

    Private Function GetNomeQuestionarios() As List(Of Questionario)

        ' ToList returns a new list, so callers may enumerate it while Questionarios itself
        ' changes.
        Return Questionarios.ToList

    End Function

    ''' <summary>
    ''' Clears the grid and adds one collapsed row per question. A Nothing questionnaire gives an
    ''' empty grid.
    ''' </summary>
    Private Sub FillGrid(ByVal quest As Questionario)

        Dim lst As List(Of Pergunta) = If(quest?.Perguntas, New List(Of Pergunta)).
             OrderBy(Function(x) x.Categoria).ToList

        lvConfig.BeginUpdate()
        lvConfig.Items.Clear()

        ' LINQ OrderBy is stable, so the last OrderBy decides first: rows sort by
        ' OrdemDaCategoria, then Ordem within it. Example: (section 2, order 1), (section 1, order
        ' 3), (section 1, order 2) gives (1,2), (1,3), (2,1).
        For Each r As Pergunta In lst.OrderBy(Function(x) x.Ordem).OrderBy(Function(x) x.OrdemDaCategoria)
            AddItemToListView(r, False, False)
        Next

        lvConfig.EndUpdate()
        ' Drag targets point at row objects, so they must be recomputed each time the rows are
        ' rebuilt.
        UpdateDragTargets()
    End Sub

    ''' <summary>
    ''' Groups rows by Categoria and gives each row only its own section's rows as drop targets, so
    ''' a question can be dragged only within its section. Example: rows A and B in "Saúde" and C in
    ''' "Escola" gives A and B each the targets {A, B}, and C gets {C}.
    ''' </summary>
    Private Sub UpdateDragTargets()
        Dim targets As New Dictionary(Of String, List(Of Component))

        For Each itm As Gizmox.WebGUI.Forms.ListViewItem In lvConfig.Items
            Dim perg As Pergunta = TryCast(itm.Tag, Pergunta)
            ' Every row's Tag is a Pergunta, set in AddItemToListView, so perg is not Nothing
            ' here.
            If Not targets.ContainsKey(perg.Categoria) Then targets(perg.Categoria) = New List(Of Component)
            targets(perg.Categoria).Add(itm)
        Next

        For Each itm As Gizmox.WebGUI.Forms.ListViewItem In lvConfig.Items
            itm.AllowDrag = True
            itm.AllowDrop = True
            ' The handler is removed before it is added, so repeated calls leave one handler per
            ' row instead of stacking duplicates.
            RemoveHandler itm.DragDrop, AddressOf Me.lvConfig_DragDrop
            AddHandler itm.DragDrop, AddressOf Me.lvConfig_DragDrop
            Dim perg = TryCast(itm.Tag, Pergunta)
            itm.DragTargets = targets(perg.Categoria).ToArray
        Next
    End Sub

    ''' <summary>
    ''' Builds one row as a panel item whose expandable panel is a ConfigCaraterizacao editor. The
    ''' columns are: 0 Categoria, 1 Legenda, 2 Propriadade, 3 totals check box, 4 average check box,
    ''' 5 range or options text, 6 aggregation check box, 7 active check box, 8 delete button, 9
    ''' arrow icon. UpdateItem and UpdateValues rely on these indexes.
    ''' </summary>
    Private Sub AddItemToListView(ByVal c As Pergunta, ByVal expanded As Boolean, ByVal isNew As Boolean)

        ' Teste com elementos não editaveis
        Dim blockItem As Boolean = Not c.PodeSerPreenchidoPeloUtilizador

        ' Only existing questions can be blocked for being official. A new row is never blocked
        ' when its user-fillable flag is set.
        If Not isNew AndAlso Not blockItem Then
            blockItem = PerguntasOficiaisHelper.IsPerguntaOficial(c.Propriadade)
        End If
        ' In this mode no row is blocked: it keeps its delete button, is not grayed and keeps an
        ' editable panel.
        If _isInovar = True Then
            blockItem = False
        End If
        Dim ucDet As New ConfigCaraterizacao
        ucDet.Visible = expanded
        ' Saving from the detail panel goes through UpdateItemAndRefresh, which saves and rebuilds
        ' every row.
        AddHandler ucDet.Save, AddressOf UpdateItemAndRefresh
        With ucDet
            ' Questionario must not be Nothing here. Button1_Click checks this before adding a
            ' row.
            ucDet.PopulateForm(c, GetPropriadades(Questionario), helper.AnoLetivo, isNew, Questionario.Nome)
            Dim Li As Gizmox.WebGUI.Forms.ListViewItem = lvConfig.Items.Add(ucDet, c.Categoria)

            Li.SubItems.Add(c.Legenda)
            Li.SubItems.Add(c.Propriadade)
            Li.ContextMenu = ContextMenu1

            Dim ucTotal As New CheckBox
            ucTotal.Name = "cbxTotal"
            ucTotal.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
            ' Each check box's Tag points back to its row, which UpdateValues uses to find the
            ' question.
            ucTotal.Tag = Li
            AddHandler ucTotal.CheckedChanged, AddressOf UpdateValues
            ' Setting Checked after the handler is attached can fire UpdateValues. Li.Tag is only
            ' set further down, so that call finds no Pergunta and returns without saving.
            ucTotal.Checked = c.ComTotais
            Li.SubItems.Add(ucTotal)

            Dim ucmedia As New CheckBox
            ucmedia.Name = "cbxMedia"
            ucmedia.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
            ucmedia.Tag = Li
            AddHandler ucmedia.CheckedChanged, AddressOf UpdateValues
            ucmedia.Checked = c.ComMedia
            Li.SubItems.Add(ucmedia)

            ' A numeric question shows its ranges. For example, Intervalo {"1":"5","10":"20"}
            ' shows "[1,5], [10,20]", and an empty or missing Intervalo shows "".
            If (c.TipoResposta = TiposResposta.Numericas) Then
                Li.SubItems.Add(If(c.Intervalo IsNot Nothing AndAlso c.Intervalo.Count <> 0, String.Join(", ", c.Intervalo _
                                     .Select(Function(x) $"[{x.Key},{x.Value}]")), ""))
            ElseIf (c.TipoResposta = TiposResposta.Combo OrElse c.TipoResposta = TiposResposta.MultiRespostas) Then
                ' A choice question shows its options. For example, Opcoes {"Sim","Não"} shows
                ' "[Sim, Não]".
                Li.SubItems.Add(If(c.Opcoes IsNot Nothing AndAlso c.Opcoes.Count <> 0, "[" & String.Join(", ", c.Opcoes _
                                     .Select(Function(x) $"{x}")) & "]", ""))
            Else
                Li.SubItems.Add("")
            End If


            Dim ucAgrega As New CheckBox
            ucAgrega.Name = "cbxAgrega"
            ucAgrega.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
            ucAgrega.Tag = Li
            AddHandler ucAgrega.CheckedChanged, AddressOf UpdateValues
            ucAgrega.Checked = c.ParaAgregacao
            Li.SubItems.Add(ucAgrega)

            Dim ucAtivo As New CheckBox
            ucAtivo.Name = "cbxAtivo"
            ucAtivo.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
            ucAtivo.Tag = Li
            AddHandler ucAtivo.CheckedChanged, AddressOf UpdateValues
            ucAtivo.Checked = c.Ativo
            Li.SubItems.Add(ucAtivo)

            Dim ucApagar As New Button
            ucApagar.Text = "x"
            ucApagar.Tag = Li
            ucApagar.CustomTemplate = "BtApagarGridFlat_Style"
            Styler.ForceApply(ucApagar)
            ToolTip1.SetToolTip(ucApagar, "Apagar Registo")
            AddHandler ucApagar.Click, AddressOf ApagaLinha

            ' Blocked rows and rows flagged IsEnquadramento cannot be deleted from the grid.
            If blockItem = True Or c.IsEnquadramento = True Then
                ucApagar.Visible = False
            End If

            Li.SubItems.Add(ucApagar)

            ' This is assigned only after all the check boxes have been set up; see the note on
            ' Checked above.
            Li.Tag = c

            ' The arrow marks the row's state: arrowside while the panel is open, arrowdown while
            ' it is closed. UpdateItem compares this text to decide whether to open or close the
            ' panel.
            Li.SubItems.Add(If(expanded = True, MyResources.GetIcon(MyResourcesIcons.arrowside).ToString(), MyResources.GetIcon(MyResourcesIcons.arrowdown).ToString()))
            Li.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Regular)

            Li.BackColor = Color.White

            If blockItem Then

                ' Only rows that the user cannot fill are grayed, in the section, property and
                ' range/options columns. Rows blocked for being official keep normal colours.
                If c.PodeSerPreenchidoPeloUtilizador = False Then
                    Li.UseItemStyleForSubItems = False
                    Li.SubItems(0).ForeColor = Drawing.Color.Gray
                    Li.SubItems(2).ForeColor = Drawing.Color.Gray
                    Li.SubItems(5).ForeColor = Drawing.Color.Gray
                End If
                ' Rows flagged IsEnquadramento keep an editable panel even when blocked.
                If c.IsEnquadramento = False Then
                    ucDet.BloquearTudo()
                End If
            Else
                Li.UseItemStyleForSubItems = True
            End If


            ' A new row is added at the end and then moved to the top, where it appears with its
            ' panel open.
            If isNew = True Then lvConfig.MoveItem(lvConfig.Items.Count - 1, 0)
            Li.Update()

            ' Links the panel back to its row.
            ucDet.Tag = Li

        End With

    End Sub

    ''' <summary>
    ''' Wraps the name in an IconResourceHandle and returns its string form.
    ''' </summary>
    Private Function GetIcon(ByVal strName As String) As String

        Return New IconResourceHandle(strName).ToString()

    End Function

    ''' <summary>
    ''' Double-clicking a row opens or closes its panel through UpdateItem. The drag targets are
    ''' then recomputed, because UpdateItem may remove rows.
    ''' </summary>
    Private Sub lvConfig_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvConfig.DoubleClick

        Dim lv As ListView = TryCast(sender, ListView)

        Dim Li As Gizmox.WebGUI.Forms.ListViewItem = lv.SelectedItem

        If Li Is Nothing Then
            Exit Sub
        End If


        UpdateItem(Li)
        UpdateDragTargets()
    End Sub

    ''' <summary>
    ''' Opens or closes a row's panel. When closing, it first copies the question's current values
    ''' into the visible cells. It then rebuilds the questionnaire's question list from the rows in
    ''' display order, drops any row whose Legenda is empty, and saves. A new row left without a
    ''' legend therefore disappears the next time any panel is toggled.
    ''' </summary>
    Public Sub UpdateItem(ByVal item As Gizmox.WebGUI.Forms.ListViewItem)

        With item
            Dim pers As Pergunta = TryCast(.Tag, Pergunta)

            ' For a question not yet in Questionario.Perguntas, such as one just added, a new
            ' section gets the highest OrdemDaCategoria + 1. A new property gets the highest Ordem
            ' + 1 across the whole questionnaire. An existing section or property keeps its stored
            ' value. This runs before the row is refreshed: refreshing its check boxes saves every
            ' row, a new question too.
            pers.OrdemDaCategoria = DaOrdemDaCategoria(pers.Categoria)
            pers.Ordem = DaOrdemDoItem(pers.Categoria, pers.Propriadade)

            ' An arrowdown icon means the panel is closed and is about to open, so only the icon
            ' changes.
            If .SubItems(9).Text = MyResources.GetIcon(MyResourcesIcons.arrowdown).ToString Then

                .SubItems(9).Text = MyResources.GetIcon(MyResourcesIcons.arrowside).ToString

            Else
                .SubItems(0).Text = pers.Categoria
                .SubItems(1).Text = pers.Legenda
                .SubItems(2).Text = pers.Propriadade

                If (pers.TipoResposta = TiposResposta.Numericas) Then
                    ' Unlike the text in AddItemToListView, ranges here are written with a hyphen,
                    ' for example "[1-5]".
                    .SubItems(5).Text = If(pers.Intervalo IsNot Nothing AndAlso pers.Intervalo.Count <> 0, String.Join(", ", pers.Intervalo _
                                                        .Select(Function(x) $"[{x.Key}-{x.Value}]")), "")
                ElseIf (pers.TipoResposta = TiposResposta.Combo OrElse pers.TipoResposta = TiposResposta.MultiRespostas) Then
                    .SubItems(5).Text = If(pers.Opcoes IsNot Nothing AndAlso pers.Opcoes.Count <> 0, "[" & String.Join(", ", pers.Opcoes _
                                                    .Select(Function(x) $"{x}")) & "]", "")
                Else
                    .SubItems(5).Text = ""
                End If


                Dim subItemAtiva = TryCast(.SubItems(7), Gizmox.WebGUI.Forms.ListViewItem.ListViewSubControlItem)
                Dim chkAtiva As CheckBox = TryCast(subItemAtiva.Control, Gizmox.WebGUI.Forms.CheckBox)

                chkAtiva.Checked = pers.Ativo

                Dim subItemAgregacao = TryCast(.SubItems(6), Gizmox.WebGUI.Forms.ListViewItem.ListViewSubControlItem)
                Dim chkAgregacao As CheckBox = TryCast(subItemAgregacao.Control, Gizmox.WebGUI.Forms.CheckBox)
                chkAgregacao.Checked = pers.ParaAgregacao

                .SubItems(9).Text = MyResources.GetIcon(MyResourcesIcons.arrowdown).ToString

            End If

            ' The row was created with Items.Add(panel, text), so it is a panel item that holds
            ' its ConfigCaraterizacao.
            Dim Pn = TryCast(item, Gizmox.WebGUI.Forms.ListViewPanelItem)

            Dim ucDet As ConfigCaraterizacao = TryCast(Pn.Panel, ConfigCaraterizacao)

            ucDet.Visible = Not ucDet.Visible

            lvConfig.Update()

        End With

        Dim lstPerguntas As New List(Of Pergunta)
        Dim lstItensAApagar As New List(Of Gizmox.WebGUI.Forms.ListViewItem)

        For Each c As Gizmox.WebGUI.Forms.ListViewItem In lvConfig.Items
            Dim Pergunta As Pergunta = TryCast(c.Tag, Pergunta)
            ' An empty Legenda marks a row that was never filled in. It is left out of the saved
            ' list.
            If Pergunta.Legenda = "" Then
                lstItensAApagar.Add(c)
            Else
                lstPerguntas.Add(Pergunta)
            End If
        Next

        Questionario.Perguntas = lstPerguntas
        ' The question list is copied into the entry with the same Nome in Questionarios, which is
        ' what the service saves.
        Questionarios.FirstOrDefault(Function(x) x.Nome = Questionario.Nome).Perguntas = Questionario.Perguntas
        sConfig.Save(Questionarios)

        ' The panel is reset after the save.
        TryCast(TryCast(item, Gizmox.WebGUI.Forms.ListViewPanelItem).Panel, ConfigCaraterizacao).Reset()

        ' Rows are removed only after the loop, because the collection cannot change during For
        ' Each.
        For Each i As Gizmox.WebGUI.Forms.ListViewItem In lstItensAApagar
            lvConfig.Items.Remove(i)
        Next


    End Sub

    ''' <summary>
    ''' Saves through UpdateItem, then redraws every row collapsed, in the same section-then-order
    ''' sequence as FillGrid.
    ''' </summary>
    Public Sub UpdateItemAndRefresh(ByVal item As Gizmox.WebGUI.Forms.ListViewItem)

        UpdateItem(item)

        lvConfig.Items.Clear()

        For Each c As Pergunta In Questionario.Perguntas.OrderBy(Function(x) x.Ordem).OrderBy(Function(x) x.OrdemDaCategoria)
            AddItemToListView(c, False, False)
        Next

        UpdateDragTargets()
    End Sub

    Private Function DaOrdemDaCategoria(ByVal categoria As String) As Integer
        Dim perg = Questionario.Perguntas.FirstOrDefault(Function(x) x.Categoria = categoria)
        If perg IsNot Nothing Then
            Return perg.OrdemDaCategoria
        Else
            ' Example: sections ordered 1, 2 and 3 give a new section 4. A questionnaire with no
            ' questions gives 1.
            Return Questionario.Perguntas.Select(Function(x) x.OrdemDaCategoria).DefaultIfEmpty().Max() + 1
        End If

    End Function

    ''' <summary>
    ''' Example: if questions across all sections hold orders 1 to 7, a new property gets 8, even in
    ''' a section whose highest order is 3. A questionnaire with no questions gives 1.
    ''' </summary>
    Private Function DaOrdemDoItem(ByVal categoria As String, ByVal item As String) As Integer
        Dim perg = Questionario.Perguntas.FirstOrDefault(Function(x) x.Categoria = categoria AndAlso x.Propriadade = item)
        If perg IsNot Nothing Then
            Return perg.Ordem
        Else
            Return Questionario.Perguntas.Select(Function(x) x.Ordem).DefaultIfEmpty().Max() + 1
        End If

    End Function

    ''' <summary>
    ''' Shared CheckedChanged handler for the four check boxes in each row. The box's Name selects
    ''' the flag to change. The question list is then rebuilt from every row in display order,
    ''' including rows with an empty Legenda, and saved.
    ''' </summary>
    Public Sub UpdateValues(ByVal sender As Object, ByVal e As EventArgs)


        Dim chk As CheckBox = TryCast(sender, CheckBox)
        Dim Li As Gizmox.WebGUI.Forms.ListViewItem = TryCast(chk.Tag, Gizmox.WebGUI.Forms.ListViewItem)
        Dim Pergunta As Pergunta = TryCast(Li.Tag, Pergunta)

        ' This is Nothing while a row is still being built, so the initial Checked assignments
        ' save nothing.
        If Pergunta Is Nothing Then Exit Sub

        If chk.Name = "cbxMedia" Then
            Pergunta.ComMedia = chk.Checked
        ElseIf chk.Name = "cbxTotal" Then
            Pergunta.ComTotais = chk.Checked
        ElseIf chk.Name = "cbxAtivo" Then
            Pergunta.Ativo = chk.Checked
        ElseIf chk.Name = "cbxAgrega" Then
            Pergunta.ParaAgregacao = chk.Checked
        End If
        Li.Tag = Pergunta

        Dim lstPerguntas As New List(Of Pergunta)

        For Each c As Gizmox.WebGUI.Forms.ListViewItem In lvConfig.Items

            lstPerguntas.Add(TryCast(c.Tag, Pergunta))
        Next

        Questionario.Perguntas = lstPerguntas
        Questionarios.FirstOrDefault(Function(x) x.Nome = Questionario.Nome).Perguntas = Questionario.Perguntas

        sConfig.Save(Questionarios)


    End Sub

    ''' <summary>
    ''' Adds a blank, user-created, active text question at the top with its panel open. The
    ''' question is saved only once a panel save or a check box change runs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Questionario Is Nothing Then Exit Sub
        AddItemToListView(New Pergunta With {.Categoria = "", .Propriadade = "", .Legenda = "", .PodeSerPreenchidoPeloUtilizador = True, .CreatedByUser = True, .Intervalo = New Dictionary(Of String, String), .Opcoes = New List(Of String), .Ativo = True, .TipoResposta = TiposResposta.Texto_Generico}, True, True)
    End Sub


    ''' <summary>
    ''' Reloads everything from the service, keeping the current manual-link visibility and mode.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateForm(helper, linkManual.Visible, _isInovar)
    End Sub

    Private Sub miSubirSeccao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSubirSeccao.Click

        ' Each move handler uses the selected row and assumes one is selected when the context
        ' menu is used.
        Dim Li As Gizmox.WebGUI.Forms.ListViewItem = Me.lvConfig.SelectedItem
        Dim c As Pergunta = TryCast(Li.Tag, Pergunta)
        MoveCategoriaParaCima(c)

    End Sub
    Private Sub miDescerSeccao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miDescerSeccao.Click

        Dim Li As Gizmox.WebGUI.Forms.ListViewItem = Me.lvConfig.SelectedItem
        Dim c As Pergunta = TryCast(Li.Tag, Pergunta)
        MoveCategoriaParaBaixo(c)


    End Sub

    Private Sub miSubirLegenda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miSubirLegenda.Click

        Dim Li As Gizmox.WebGUI.Forms.ListViewItem = Me.lvConfig.SelectedItem
        Dim c As Pergunta = TryCast(Li.Tag, Pergunta)
        MoveItemParaCima(c)


    End Sub

    Private Sub miDescerLegenda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miDescerLegenda.Click

        Dim Li As Gizmox.WebGUI.Forms.ListViewItem = Me.lvConfig.SelectedItem
        Dim c As Pergunta = TryCast(Li.Tag, Pergunta)
        MoveItemParaBaixo(c)

    End Sub

    ''' <summary>
    ''' Swaps the question with the one whose Ordem is one lower in the same section, then saves and
    ''' redraws.
    ''' </summary>
    Private Sub MoveItemParaCima(ByVal c As Pergunta)
        TrocarOrdemItens(c.Categoria, c.Ordem, c.Ordem - 1)
        SaveAndRefreshListView()

    End Sub
    ''' <summary>
    ''' Swaps the question with the one whose Ordem is one higher in the same section, then saves
    ''' and redraws.
    ''' </summary>
    Private Sub MoveItemParaBaixo(ByVal c As Pergunta)
        TrocarOrdemItens(c.Categoria, c.Ordem, c.Ordem + 1)
        SaveAndRefreshListView()

    End Sub
    ''' <summary>
    ''' Swaps two adjacent order numbers within one section. All questions holding each number move
    ''' together. Example: orders 1, 2, 3. Moving 3 up (3 to 2) swaps, because 2 is below the
    ''' maximum of 3. Moving 3 down (3 to 4) does nothing, because neither number is below 3. Moving
    ''' 1 up (1 to 0) does nothing, because of the zero check. If no question in the section holds
    ''' destino, the moved questions just take that number.
    ''' </summary>
    Private Sub TrocarOrdemItens(ByVal categoria As String, ByVal origem As Integer, ByVal destino As Integer)
        ' The question being moved belongs to this section, so the section is never empty here.
        Dim maxInGrid = Questionario.Perguntas.Where(Function(x) x.Categoria = categoria).Max(Function(x) x.Ordem)

        If Math.Abs(origem - destino) = 1 AndAlso origem <> 0 AndAlso destino <> 0 Then
            If origem < maxInGrid OrElse destino < maxInGrid Then
                Dim naOrigem As List(Of Pergunta) = Questionario.Perguntas.Where(Function(x) x.Categoria = categoria AndAlso x.Ordem = origem).ToList
                Dim noDestino As List(Of Pergunta) = Questionario.Perguntas.Where(Function(x) x.Categoria = categoria AndAlso x.Ordem = destino).ToList
                naOrigem.ForEach(Sub(o) o.Ordem = destino)
                noDestino.ForEach(Sub(o) o.Ordem = origem)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Swaps the section's OrdemDaCategoria with the section just above it, then saves and redraws.
    ''' </summary>
    Private Sub MoveCategoriaParaCima(ByVal c As Pergunta)
        If c.OrdemDaCategoria = 1 Then
            Exit Sub
        End If

        Dim categoria = c.Categoria

        ' The top section has order 1.
        Dim ordemAtual = c.OrdemDaCategoria
        Dim ordemDestino = ordemAtual - 1

        ' The section above is moved down first. If the current section were moved up first, its
        ' questions would then match ordemDestino and be moved back.
        Questionario.Perguntas.Where(Function(x) x.OrdemDaCategoria = ordemDestino).ToList.ForEach(Sub(o) o.OrdemDaCategoria = ordemAtual)
        Questionario.Perguntas.Where(Function(x) x.Categoria = categoria).ToList.ForEach(Sub(o) o.OrdemDaCategoria = ordemDestino)


        SaveAndRefreshListView()

    End Sub

    ''' <summary>
    ''' Swaps the section's OrdemDaCategoria with the section just below it, unless it is already
    ''' the last. The same two-step order as MoveCategoriaParaCima prevents the swap from undoing
    ''' itself.
    ''' </summary>
    Private Sub MoveCategoriaParaBaixo(ByVal c As Pergunta)

        Dim max = Questionario.Perguntas.Max(Function(x) x.OrdemDaCategoria)
        If c.OrdemDaCategoria = max Then
            Exit Sub
        End If


        Dim categoria = c.Categoria

        Dim ordemAtual = c.OrdemDaCategoria
        Dim ordemDestino = ordemAtual + 1

        Questionario.Perguntas.Where(Function(x) x.OrdemDaCategoria = ordemDestino).ToList.ForEach(Sub(o) o.OrdemDaCategoria = ordemAtual)
        Questionario.Perguntas.Where(Function(x) x.Categoria = categoria).ToList.ForEach(Sub(o) o.OrdemDaCategoria = ordemDestino)

        SaveAndRefreshListView()
    End Sub

    ''' <summary>
    ''' The moves change Questionario's Pergunta objects in place, so the list is saved directly
    ''' without copying Perguntas back by Nome. The rows and drag targets are then rebuilt.
    ''' </summary>
    Private Sub SaveAndRefreshListView()
        sConfig.Save(Questionarios)
        lvConfig.Items.Clear()

        For Each r As Pergunta In Questionario.Perguntas.OrderBy(Function(x) x.Ordem).OrderBy(Function(x) x.OrdemDaCategoria)
            AddItemToListView(r, False, False)
        Next
        UpdateDragTargets()

    End Sub

    ''' <summary>
    ''' Asks for confirmation. The row's question is passed on to Confirma.
    ''' </summary>
    Private Sub ApagaLinha(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim btn As Button = TryCast(sender, Button)
        Dim Li As Gizmox.WebGUI.Forms.ListViewItem = TryCast(btn.Tag, Gizmox.WebGUI.Forms.ListViewItem)
        Dim Pergunta As Pergunta = TryCast(Li.Tag, Pergunta)
        MyMsg.YN("Deseja apagar o registo selecionado", AddressOf Confirma, Pergunta)

    End Sub

    ''' <summary>
    ''' Removes the question from the current questionnaire and saves. It then reloads through
    ''' PopulateForm, which selects the first questionnaire again.
    ''' </summary>
    Private Sub Confirma(ByVal c As Pergunta)

        Questionario.Perguntas.Remove(c)
        Questionarios.FirstOrDefault(Function(x) x.Nome = Questionario.Nome).Perguntas = Questionario.Perguntas

        sConfig.Save(Questionarios)

        'carrega lista atualizada
        PopulateForm(helper, linkManual.Visible, _isInovar)

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.LinkLabelLinkClickedEventArgs) Handles linkManual.LinkClicked

        ' Sends the PDF manual from the Manuais folder under the site's physical path.
        SendFile(Me.GetPhysicalWebPath() & "Manuais\caracterizacao.pdf", "Caracterização.pdf", InovarMais.Core.Shared.DownloadContentType.PDF)

    End Sub

    Private Sub lvConfig_DragDrop(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DragEventArgs) Handles lvConfig.DragDrop
        ' ExplicitTarget is the row dropped on and Source is the dragged row.
        Dim target As ListViewItem = TryCast(TryCast(e, DragDropEventArgs).ExplicitTarget, ListViewItem)
        Dim source As ListViewItem = TryCast(TryCast(e, DragDropEventArgs).Source, ListViewItem)

        ' The indexes are read before MoveItem changes them.
        Dim targetIndex As Integer = target.Index
        Dim sourceIndex As Integer = source.Index
        Dim targetPergunta As Pergunta = TryCast(target.Tag, Pergunta)
        Dim sourcePergunta As Pergunta = TryCast(source.Tag, Pergunta)
        ' The dragged question takes the target's order, and the rows after it in the same section
        ' are numbered on from there. Example: a section with orders 1, 2, 3, 4. Dragging the
        ' fourth row onto the second gives the dragged row 2, and the old 2 and 3 become 3 and 4.
        Dim newIndex = targetPergunta.Ordem

        sourcePergunta.Ordem = newIndex
        ' Every question in the questionnaire with the same Propriadade gets the same order,
        ' whatever its section.
        Questionario.Perguntas.Where(Function(x) x.Propriadade = sourcePergunta.Propriadade).ToList.ForEach(Sub(o) o.Ordem = newIndex)


        Dim nextIndex = newIndex + 1

        Dim sourceCategoria = sourcePergunta.Categoria
        lvConfig.MoveItem(sourceIndex, targetIndex)
        For absoluteIndex = targetIndex + 1 To lvConfig.Items.Count - 1
            Dim itm As Gizmox.WebGUI.Forms.ListViewItem = lvConfig.Items(absoluteIndex)
            Dim perg = TryCast(itm.Tag, Pergunta)
            ' Renumbering stops at the first row of another section. Only the dragged row's
            ' section changes.
            If perg.Categoria <> sourceCategoria Then
                Exit For
            End If

            perg.Ordem = nextIndex
            Questionario.Perguntas.Where(Function(x) x.Propriadade = perg.Propriadade).ToList.ForEach(Sub(o) o.Ordem = nextIndex)

            nextIndex = nextIndex + 1
        Next


        lvConfig.Update()
        ' Rows are not rebuilt, because a drop stays within one section and the drag targets stay
        ' valid.
        Questionarios.FirstOrDefault(Function(x) x.Nome = Questionario.Nome).Perguntas = Questionario.Perguntas
        sConfig.Save(Questionarios)

    End Sub

    ''' <summary>
    ''' Opens the create dialog with this year's questionnaires and the previous year's (AnoLetivo -
    ''' 1) together, so either can serve as a source. When the dialog is done, Actualiza runs.
    ''' </summary>
    Private Sub btnAdicionarQuestionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionarQuestionario.Click

        Dim jcriar As New JCriarQuestionario

        AddHandler jcriar.Done, AddressOf Actualiza
        Dim configService = New ConfigService(helper.AnoLetivo - 1)
        Dim lst As New List(Of Questionario)
        lst.AddRange(Questionarios)
        lst.AddRange(configService.GetConfig())
        jcriar.PopulateForm(lst)

        jcriar.ShowDialog()

    End Sub

    ''' <summary>
    ''' Adds and saves the new questionnaire. FillCbxQuestionarios selects the first entry, so the
    ''' new one is reselected with the change event suppressed and its grid drawn.
    ''' </summary>
    Private Sub Actualiza(ByVal q As Questionario)

        Questionarios.Add(q)
        sConfig.Save(Questionarios)

        FillCbxQuestionarios()
        Questionario = q
        Populated = False
        cbxQuestionarios.SelectedValue = Questionario.ID
        Populated = True
        FillGrid(Questionario)

    End Sub

    ''' <summary>
    ''' Saves the list and refills the combo box so the new name shows, then reselects the renamed
    ''' questionnaire and redraws its grid.
    ''' </summary>
    Private Sub ActualizaNome(ByVal q As Questionario)

        sConfig.Save(Questionarios)

        FillCbxQuestionarios()
        Questionario = q
        Populated = False
        cbxQuestionarios.SelectedValue = Questionario.ID
        Populated = True
        FillGrid(Questionario)
    End Sub

    Private Sub cbxQuestionarios_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxQuestionarios.SelectedValueChanged

        If Populated = False Then
            Exit Sub
        End If
        ' Looks up the newly selected questionnaire by ID and draws its questions.
        Questionario = Questionarios.FirstOrDefault(Function(x) x.ID = cbxQuestionarios.SelectedValue.ToString())
        FillGrid(Questionario)

    End Sub

    ''' <summary>
    ''' Set by PopulateForm. When True, AddItemToListView blocks no row.
    ''' </summary>
    Dim _isInovar As Boolean = False

    ''' <summary>
    ''' All questionnaires of the year: this is what the service saves.
    ''' </summary>
    Private Property Questionarios As List(Of Questionario)
    ''' <summary>
    ''' The questionnaire shown in the grid. It is Nothing when the year has none.
    ''' </summary>
    Private Property Questionario As Questionario

    Private Sub btnEditarQuestionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditarQuestionario.Click
        If Questionario Is Nothing Then Exit Sub


        Dim jmudar As New JMudarNomeQuestionario
        ' When the rename dialog reports an update, ActualizaNome saves and redraws.
        AddHandler jmudar.Updatee, AddressOf ActualizaNome
        jmudar.PopulateForm(Questionario)
        jmudar.ShowDialog()

    End Sub

    Private Sub btnRemoverQuestionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoverQuestionario.Click
        If Questionario Is Nothing Then Exit Sub

        ' A questionnaire whose ID is a key of IDsQuestionariosUsados cannot be removed. The
        ' warning lists that key's values, one per line.
        If Me.helper.IDsQuestionariosUsados.ContainsKey(cbxQuestionarios.SelectedValue) Then
            Dim msg$ = "Impossível remover o questionário selecionado porque já esta a ser usado pelas Turmas : " & vbNewLine &
                       String.Join(vbNewLine, Me.helper.IDsQuestionariosUsados.Item(cbxQuestionarios.SelectedValue))
            MyMsg.W(msg)
            Exit Sub
        End If


        MyMsg.YN("Deseja remover o questionário selecionado ?", AddressOf RemoveQuestionario)

    End Sub

    ''' <summary>
    ''' Removes and saves. FillCbxQuestionarios then makes the first remaining questionnaire
    ''' current, or Nothing when none remain, and the grid shows it or stays empty.
    ''' </summary>
    Private Sub RemoveQuestionario()

        Questionarios.Remove(Questionario)
        sConfig.Save(Questionarios)
        FillCbxQuestionarios()
        Populated = False
        cbxQuestionarios.SelectedValue = Questionario?.ID
        Populated = True

        FillGrid(Questionario)
    End Sub


    Private Sub btnRecuperarQuestionarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecuperarQuestionarios.Click

        Dim jrecuperar As New JRecuperarQuestionarios
        jrecuperar.ShowDialog()

        ' The dialog gets the school year and a callback, RecarregaQuestionarios, which receives
        ' the recovered list.
        jrecuperar.PopulateForm(helper.AnoLetivo, AddressOf RecarregaQuestionarios)


    End Sub

    ''' <summary>
    ''' Replaces the year's list with a copy of the recovered one. FillCbxQuestionarios makes its
    ''' first entry current, and that entry is then reselected and drawn.
    ''' </summary>
    Private Sub RecarregaQuestionarios(ByVal novosQuestionarios As List(Of Questionario))
        Questionarios = New List(Of Questionario)(novosQuestionarios)
        FillCbxQuestionarios()
        Populated = False
        cbxQuestionarios.SelectedValue = Questionario.ID
        Populated = True

        FillGrid(Questionario)

    End Sub
End Class
