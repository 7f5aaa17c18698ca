Imports Caracterizacao.Config
Imports Caracterizacao.Helpers
Imports G = Gizmox.WebGUI.Forms

''' <summary>The configuration of the questionnaires.</summary>
Public Class ConfiguracaoTests
    Inherits Ui

    ''' <summary>
    ''' Ecra calls PopulateForm with App() alone, without the extra flags the rules tests pass, and
    ''' returns the shown screen.
    ''' </summary>
    Private Function Ecra() As ListarLinhasConfiguracao
        Dim s As New ListarLinhasConfiguracao()
        s.PopulateForm(App())
        Return Mostrar(s)
    End Function

    ''' <summary>
    ''' Editor reads the ConfigCaraterizacao panel of a list item. It throws InvalidCastException if
    ''' the item is not a panel item or if it holds another control.
    ''' </summary>
    Private Shared Function Editor(item As G.ListViewItem) As ConfigCaraterizacao
        Return CType(CType(item, G.ListViewPanelItem).Panel, ConfigCaraterizacao)
    End Function

    <Fact>
    Public Sub ShowsTheYearsQuestionnairesAndTheChosenOnesQuestions()
        ' A second questionnaire, "2", with one question is saved next to the existing ones. The
        ' screen must first list as many rows as DefaultConfig.DefaultConfigIncial() holds, and
        ' then only "Única" once "2" is selected.
        Dim lista = Questionarios()
        lista.Add(New Questionario With {.ID = "2", .Nome = "Outro", .Perguntas = New List(Of Pergunta) From {
            New Pergunta With {.Categoria = "S", .Legenda = "Única", .Propriadade = "Única", .PodeSerPreenchidoPeloUtilizador = True}}})
        Call New ConfigService(ANO).Save(lista)
        Dim s = Ecra()
        Assert.Equal(DefaultConfig.DefaultConfigIncial().Count, s.lvConfig.Items.Count)
        ' Panel1's bottom edge must not reach below the top of the list.
        Assert.True(s.Panel1.Bottom <= s.lvConfig.Top)
        s.cbxQuestionarios.SelectedValue = "2"
        Assert.Equal({"Única"}, s.lvConfig.Items.Select(Function(i) i.SubItems(1).Text))
    End Sub

    <Fact>
    Public Sub AddsAQuestionThroughItsEditor()
        Dim s = Ecra()
        Clicar(s.Button1)
        Dim ed = Editor(s.lvConfig.Items(0))
        Assert.True(ed.Visible)
        ed.cbxCategoria.Text = "Hábitos"
        ed.txtLegenda.Text = "Quantos irmãos tens"
        ed.txtPropriadade.Text = "Irmãos"
        ' Switching from intervals to options must show cbOpcoes and hide cbIntervalos. After
        ' multiple choices are ticked, switching to numeric must hide cbOpcoes, and the saved
        ' question must be Numerico.
        Clicar(ed.rbtIntervalos)
        Clicar(ed.rbtOpcoes)
        Assert.True(ed.cbOpcoes.Visible)
        Assert.False(ed.cbIntervalos.Visible)
        Clicar(ed.cbMultiplasEscolhas)
        Clicar(ed.rbtNumerico)
        Assert.False(ed.cbOpcoes.Visible)
        Clicar(ed.btnGravar)
        Dim p = Guardada("Irmãos")
        Assert.Equal(TiposResposta.Numerico, p.TipoResposta)
        ' The new "Hábitos" question must share the section order stored for "Pequeno-almoço".
        Assert.Equal(Guardada("Pequeno-almoço").OrdemDaCategoria, p.OrdemDaCategoria)
        Assert.Contains("Quantos irmãos tens", s.lvConfig.Items.Select(Function(i) i.SubItems(1).Text))

        ' The question is reopened, one option is added, its first cell is selected and the option
        ' is deleted. Saving must then keep the caption as it was.
        DuploClique(s, "Quantos irmãos tens")
        ed = Editor(s.lvConfig.SelectedItem)
        Clicar(ed.rbtOpcoes)
        Clicar(ed.btnAddOpcao)
        ClicarCelula(Achar(Of G.DataGridView)(ed, "DGVOpcoes"), 0, 0)
        Clicar(ed.btnDelOpcao)
        Clicar(ed.btnGravar)
        Assert.Equal("Quantos irmãos tens", Guardada("Irmãos").Legenda)
    End Sub

    <Fact>
    Public Sub EditsAQuestionOpenedByDoubleClick()
        Dim s = Ecra()
        DuploClique(s, "Transporte para a escola")
        Dim ed = Editor(s.lvConfig.SelectedItem)
        Assert.True(ed.Visible)
        ed.txtLegenda.Text = "Como vens para a escola"
        Clicar(ed.btnGravar)
        ' The question is still found under "Transporte para a escola" after its caption changes,
        ' and the list must show the new caption.
        Assert.Equal("Como vens para a escola", Guardada("Transporte para a escola").Legenda)
        Assert.NotNull(Linha(s, "Como vens para a escola"))
    End Sub

    <Fact>
    Public Sub TickingTotalStoresItAtOnce()
        Dim s = Ecra()
        ' The Total check box sits in sub-item 3. Ticking it must store ComTotais at once, with no
        ' click on a save button.
        Dim total = CType(CType(Linha(s, "Disciplina favorita").SubItems(3), G.ListViewItem.ListViewSubControlItem).Control, G.CheckBox)
        total.Checked = True
        Assert.True(Guardada("Disciplina favorita").ComTotais)
    End Sub

    <Fact>
    Public Sub DeletesAQuestionAfterYes()
        Dim s As New ListarLinhasConfiguracao()
        ' The screen is built with the flags False and True. Clicking the remove control in
        ' sub-item 8 must not delete the question until Responder(True) answers yes. Afterwards
        ' linkManual must be hidden, and "Pequeno-almoço" must keep a visible remove control.
        s.PopulateForm(App(), False, True)
        Mostrar(s)
        Clicar(CType(Linha(s, "Transporte para a escola").SubItems(8), G.ListViewItem.ListViewSubControlItem).Control)
        Assert.NotNull(Guardada("Transporte para a escola"))
        Responder(True)
        Assert.Null(Guardada("Transporte para a escola"))
        Assert.DoesNotContain("Transporte para a escola", s.lvConfig.Items.Select(Function(i) i.SubItems(1).Text))
        Assert.False(s.linkManual.Visible)
        Assert.True(CType(Linha(s, "Pequeno-almoço").SubItems(8), G.ListViewItem.ListViewSubControlItem).Control.Visible)
    End Sub

    <Fact>
    Public Sub ReordersByMenuAndByDrag()
        Dim s = Ecra()
        s.lvConfig.SelectedItem = Linha(s, "Disciplina favorita")
        ' After "Disciplina favorita" moves up, the test expects it at Ordem 7 and "Horas de
        ' estudo por semana" at 8.
        s.miSubirLegenda.PerformClick()
        Assert.Equal(7, Guardada("Disciplina favorita").Ordem)
        Assert.Equal(8, Guardada("Horas de estudo por semana").Ordem)

        ' Dropping "Transporte para a escola" on "Pequeno-almoço" must give the dragged question
        ' Ordem 4 and the target Ordem 5.
        s.lvConfig.DropItemOn(Linha(s, "Transporte para a escola"), Linha(s, "Pequeno-almoço"))
        Assert.Equal(4, Guardada("Transporte para a escola").Ordem)
        Assert.Equal(5, Guardada("Pequeno-almoço").Ordem)
    End Sub

    <Fact>
    Public Sub CreatesACopyUnderAProposedName()
        Dim s = Ecra()
        Clicar(s.btnAdicionarQuestionario)
        Dim j = Janela(Of JCriarQuestionario)()
        ' The dialog proposes "Novo questionário" as the name. Copying the base questionnaire must
        ' give as many questions as the default set, and the new questionnaire must become the
        ' selected value.
        Assert.Equal("Novo questionário", j.txtNome.Text)
        j.cbxQuestionarios.SelectedItem = "Fazer copia de Questionário base"
        Clicar(Achar(Of WF.Control)(j, "btnGravar"))
        Dim novo = Questionarios().Single(Function(q) q.Nome = "Novo questionário")
        Assert.Equal(DefaultConfig.DefaultConfigIncial().Count, novo.Perguntas.Count)
        Assert.Equal(novo.ID, s.cbxQuestionarios.SelectedValue)
    End Sub

    <Fact>
    Public Sub RenamesTheQuestionnaire()
        Dim s = Ecra()
        Clicar(s.btnEditarQuestionario)
        Dim j = Janela(Of JMudarNomeQuestionario)()
        ' Renaming through the dialog must change the stored name of the first questionnaire.
        j.txtNome.Text = "Perfil 7º ano"
        Clicar(Achar(Of WF.Control)(j, "btnGravar"))
        Assert.Equal("Perfil 7º ano", Questionarios()(0).Nome)
    End Sub

    <Fact>
    Public Sub RemovesTheQuestionnaireAfterYes()
        Dim lista = Questionarios()
        ' Questionnaire "2" reuses the first questionnaire's question list. Removing it must leave
        ' only "1". Removing "1" as well must empty both the store and the list.
        lista.Add(New Questionario With {.ID = "2", .Nome = "Outro", .Perguntas = lista(0).Perguntas})
        Call New ConfigService(ANO).Save(lista)
        Dim s = Ecra()
        s.cbxQuestionarios.SelectedValue = "2"
        Clicar(s.btnRemoverQuestionario)
        Responder(True)
        Assert.Equal({"1"}, Questionarios().Select(Function(q) q.ID))

        Clicar(s.btnRemoverQuestionario)
        Responder(True)
        Assert.Empty(Questionarios())
        Assert.Empty(s.lvConfig.Items)
        ' With nothing stored, Button1 and then another removal click must still leave a freshly
        ' built screen with no rows.
        Clicar(s.Button1)
        Clicar(s.btnRemoverQuestionario)
        Assert.Empty(Ecra().lvConfig.Items)
    End Sub

    <Fact>
    Public Sub RecoversTickedQuestionnairesOfAnotherYear()
        ' Last year's config gets an extra questionnaire, "Antigo". The dialog must list it and
        ' the base, shown as "Questionário base(1)", and show lblAviso.
        Dim antigos = New ConfigService(ANO - 1).GetConfig()
        antigos.Add(New Questionario With {.ID = "9", .Nome = "Antigo", .Perguntas = antigos(0).Perguntas})
        Call New ConfigService(ANO - 1).Save(antigos)
        Dim s = Ecra()
        Clicar(s.btnRecuperarQuestionarios)
        Dim j = Janela(Of JRecuperarQuestionarios)()
        Dim grelha = Achar(Of G.DataGridView)(j, "dgQuestionarios")
        Dim linhas = grelha.Rows.ToList()
        Assert.Equal({"Antigo", "Questionário base(1)"}, linhas.Select(Function(r) CStr(r.Cells(1).Value)))
        Assert.True(j.lblAviso.Visible)
        ' Every row is ticked in column 2 before saving. The store must then hold three
        ' questionnaires in the asserted order, and after BtFechar the combo must hold three
        ' items.
        linhas.ForEach(Sub(r) r.Cells(2).Value = True)
        Clicar(Achar(Of WF.Control)(j, "btnGravar"))
        Assert.Equal("Questionários recuperados com sucesso.", Aviso())
        Assert.Equal({"Questionário base", "Antigo", "Questionário base(1)"}, Questionarios().Select(Function(q) q.Nome))
        Clicar(Achar(Of WF.Control)(j, "BtFechar"))
        Assert.Equal(3, s.cbxQuestionarios.Items.Count)
    End Sub

    <Fact>
    Public Sub SendsTheManual()
        Dim s = Ecra()
        ' The manual link must download a file named "Caracterização.pdf" whose bytes equal those
        ' of Manuais/caracterizacao.pdf under the application's base folder.
        Ligar(s.linkManual)
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Manuais", "caracterizacao.pdf")),
                     IO.File.ReadAllBytes(Descarga("Caracterização.pdf")))
    End Sub
End Class
