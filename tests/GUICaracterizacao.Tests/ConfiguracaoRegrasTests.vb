Imports Caracterizacao.Config
Imports G = Gizmox.WebGUI.Forms

''' <summary>The rules the configuration screens rest on.</summary>
Public Class ConfiguracaoRegrasTests
    Inherits Ui

    ''' <summary>
    ''' Ecra builds the configuration screen from App(), passes True and the inovar flag to
    ''' PopulateForm, and returns what Mostrar gives back. Tests that need the flag set call
    ''' Ecra(True).
    ''' </summary>
    Private Function Ecra(Optional inovar As Boolean = False) As ListarLinhasConfiguracao
        Dim s As New ListarLinhasConfiguracao()
        s.PopulateForm(App(), True, inovar)
        Return Mostrar(s)
    End Function

    ''' <summary>
    ''' Abrir double-clicks a row by its caption, then reads the ConfigCaraterizacao panel out of
    ''' the selected item. The casts throw InvalidCastException if the selected item is not a
    ''' ListViewPanelItem or if its panel holds another control.
    ''' </summary>
    Private Shared Function Abrir(s As ListarLinhasConfiguracao, legenda As String) As ConfigCaraterizacao
        DuploClique(s, legenda)
        Return CType(CType(s.lvConfig.SelectedItem, G.ListViewPanelItem).Panel, ConfigCaraterizacao)
    End Function

    ''' <summary>
    ''' Apagar returns the control held in sub-item 8 of a row. The tests use its Visible flag to
    ''' tell whether that row can be removed.
    ''' </summary>
    Private Shared Function Apagar(item As G.ListViewItem) As G.Control
        Return CType(item.SubItems(8), G.ListViewItem.ListViewSubControlItem).Control
    End Function

    <Fact>
    Public Sub QuestionsMoveOnlyToAdjacentSlotsAndSectionsSwapWithTheirNeighbour()
        Dim s = Ecra()
        ' Moving "Pequeno-almoço" up is checked through the stored Ordem values. It must read 3
        ' afterwards, and "Escalão ASE" must also read 3.
        s.lvConfig.SelectedItem = Linha(s, "Pequeno-almoço")
        s.miSubirLegenda.PerformClick()
        Assert.Equal(3, Guardada("Pequeno-almoço").Ordem)
        Assert.Equal(3, Guardada("Escalão ASE").Ordem)
        s.lvConfig.SelectedItem = Linha(s, "Transporte para a escola")
        ' Moving "Transporte para a escola" down must leave it at Ordem 9.
        s.miDescerLegenda.PerformClick()
        Assert.Equal(9, Guardada("Transporte para a escola").Ordem)

        ' Section moves change OrdemDaCategoria rather than Ordem. Moving the section of
        ' "Disciplina favorita" up must give it 1 and the section of "Nacionalidade" 2. The list's
        ' second item must then read "Hábitos".
        s.lvConfig.SelectedItem = Linha(s, "Disciplina favorita")
        s.miSubirSeccao.PerformClick()
        Assert.Equal(1, Guardada("Disciplina favorita").OrdemDaCategoria)
        Assert.Equal(2, Guardada("Nacionalidade").OrdemDaCategoria)
        Assert.Equal("Hábitos", s.lvConfig.Items(1).Text)
        s.lvConfig.SelectedItem = Linha(s, "Nacionalidade")
        ' Moving the "Nacionalidade" section down is expected to leave its OrdemDaCategoria at 2.
        s.miDescerSeccao.PerformClick()
        Assert.Equal(2, Guardada("Nacionalidade").OrdemDaCategoria)

        ' Dropping "Transporte para a escola" onto "Nacionalidade" must not change its Ordem from
        ' 9.
        s.lvConfig.DropItemOn(Linha(s, "Transporte para a escola"), Linha(s, "Nacionalidade"))
        Assert.Equal(9, Guardada("Transporte para a escola").Ordem)
    End Sub

    <Fact>
    Public Sub ANewSectionAndANewPropertyGoAfterTheHighestOrders()
        Dim s = Ecra()
        ' Each pass clicks Button1 and takes the editor from the list's first item. It then fills
        ' section, caption and property with the same text and saves.
        For Each seccao In {"Família", "Hábitos"}
            Clicar(s.Button1)
            Dim ed = CType(CType(s.lvConfig.Items(0), G.ListViewPanelItem).Panel, ConfigCaraterizacao)
            ed.cbxCategoria.Text = seccao
            ed.txtLegenda.Text = "Pergunta de " & seccao
            ed.txtPropriadade.Text = "Pergunta de " & seccao
            Clicar(ed.btnGravar)
        Next
        ' The question in "Família" must get section order 3 and Ordem 10. The one in "Hábitos"
        ' must get section order 2 and Ordem 11, so the later question takes the next Ordem.
        Assert.Equal(3, Guardada("Pergunta de Família").OrdemDaCategoria)
        Assert.Equal(10, Guardada("Pergunta de Família").Ordem)
        Assert.Equal(2, Guardada("Pergunta de Hábitos").OrdemDaCategoria)
        Assert.Equal(11, Guardada("Pergunta de Hábitos").Ordem)

        ' This replaces the year's questionnaires with a single one, ID "2", that has no
        ' questions, and reopens the screen. The first question added there must get 1 for both
        ' section order and Ordem.
        Call New ConfigService(ANO).Save(New List(Of Questionario) From {New Questionario With {.ID = "2", .Nome = "Vazio", .Perguntas = New List(Of Pergunta)}})
        Dim vazio = Ecra()
        Clicar(vazio.Button1)
        Dim primeira = CType(CType(vazio.lvConfig.Items(0), G.ListViewPanelItem).Panel, ConfigCaraterizacao)
        primeira.cbxCategoria.Text = "Família"
        primeira.txtLegenda.Text = "Irmãos"
        primeira.txtPropriadade.Text = "Irmãos"
        Clicar(primeira.btnGravar)
        Assert.Equal({1, 1}, {Guardada("Irmãos").OrdemDaCategoria, Guardada("Irmãos").Ordem})
    End Sub

    <Fact>
    Public Sub TheEditorRefusesAPropertyInUseAndNonNumericIntervalsAndDropsARowWithoutCaption()
        Dim s = Ecra()
        ' antes is the question count of the first stored questionnaire before any save. Each
        ' refused or dropped save below must leave it unchanged.
        Dim antes = Questionarios()(0).Perguntas.Count
        Clicar(s.Button1)
        Dim ed = CType(CType(s.lvConfig.Items(0), G.ListViewPanelItem).Panel, ConfigCaraterizacao)
        ed.txtLegenda.Text = "Outra nacionalidade"
        ' The property "Nacionalidade" is already in use, so saving must show the
        ' duplicate-property warning.
        ed.txtPropriadade.Text = "Nacionalidade"
        Clicar(ed.btnGravar)
        Assert.Equal("Já existe uma propriadade com o mesmo nome.", Aviso())

        ' The first row of the DGIntervalos grid gets "0" and "dez". The non-numeric bound must
        ' bring the intervals warning and store nothing.
        ed.txtPropriadade.Text = "Idade do irmão"
        ed.rbtIntervalos.Checked = True
        Clicar(ed.btnAdd)
        Dim grelha = Achar(Of G.DataGridView)(ed, "DGIntervalos")
        grelha.Rows(0).Cells(0).Value = "0"
        grelha.Rows(0).Cells(1).Value = "dez"
        Clicar(ed.btnGravar)
        Assert.Equal("Os intervalos devem ser valores numéricos.", Aviso())
        Assert.Equal(antes, Questionarios()(0).Perguntas.Count)

        ' The caption is now empty and the bounds are valid, 0 to 10. Saving must show no warning,
        ' yet neither the stored count nor the list's row count may grow, so the row is dropped.
        ed.txtLegenda.Text = ""
        grelha.Rows(0).Cells(1).Value = "10"
        Clicar(ed.btnGravar)
        Assert.Null(Aviso())
        Assert.Equal(antes, Questionarios()(0).Perguntas.Count)
        Assert.Equal(antes, s.lvConfig.Items.Count)
    End Sub

    <Fact>
    Public Sub OfficialAndRecordRowsAreLockedAndTheFramingQuestionEditsOnlyItsText()
        Dim s = Ecra()
        Dim registo = Linha(s, "Nacionalidade")
        ' "Nacionalidade" must show a gray caption in sub-item 0, a hidden remove control and no
        ' save button in its editor. "Pequeno-almoço" is locked the same way, while "Transporte
        ' para a escola" keeps its remove control.
        Assert.Equal(Drawing.Color.Gray, registo.SubItems(0).ForeColor)
        Assert.False(Apagar(registo).Visible)
        Assert.False(Abrir(s, "Nacionalidade").btnGravar.Visible)
        Dim oficial = Abrir(s, "Pequeno-almoço")
        Assert.False(oficial.btnGravar.Visible)
        Assert.False(Apagar(Linha(s, "Pequeno-almoço")).Visible)
        Assert.True(Apagar(Linha(s, "Transporte para a escola")).Visible)

        ' The "Enquadramento" editor keeps its save button but makes the caption read-only. The
        ' text typed into txtTextoExibirEnquadramento must be stored as TextoEnquadramento.
        Dim enquadramento = Abrir(s, "Enquadramento")
        Assert.True(enquadramento.btnGravar.Visible)
        Assert.True(enquadramento.txtLegenda.ReadOnly)
        enquadramento.txtTextoExibirEnquadramento.Text = "Bem-vindo"
        Clicar(enquadramento.btnGravar)
        Assert.Equal("Bem-vindo", Guardada("Enquadramento").TextoEnquadramento)

        ' With the inovar flag set, "Pequeno-almoço" must become removable while "Enquadramento"
        ' stays locked.
        Dim inovar = Ecra(True)
        Assert.True(Apagar(Linha(inovar, "Pequeno-almoço")).Visible)
        Assert.False(Apagar(Linha(inovar, "Enquadramento")).Visible)
    End Sub

    <Fact>
    Public Sub WarningOnDirtyMarksGravarWhenAFieldChangesAndClearsItOnSave()
        Dim s = Ecra()
        Dim ed = Abrir(s, "Transporte para a escola")
        ' The save button's CustomTemplate is compared before typing, after one key and after
        ' saving. Typing must append "AlertGravar", and saving must bring back the first template.
        Dim original = ed.btnGravar.CustomTemplate
        Assert.DoesNotContain("AlertGravar", original)
        Assert.True(Teclar(ed.txtLegenda, "a"c))
        Assert.EndsWith("AlertGravar", ed.btnGravar.CustomTemplate)
        Clicar(ed.btnGravar)
        Assert.Equal(original, ed.btnGravar.CustomTemplate)
    End Sub

    <Fact>
    Public Sub AnEmptyQuestionnaireHoldsOnlyTheRecordQuestionsInactive()
        Dim s = Ecra()
        ' Creating a questionnaire with the dialog's defaults must yield "Novo questionário". It
        ' must hold just the four record questions, in this order and all inactive, under an ID
        ' other than ConfigService.ID_QUESTIONARIO_BASE.
        Clicar(s.btnAdicionarQuestionario)
        Clicar(Achar(Of WF.Control)(Janela(Of JCriarQuestionario)(), "btnGravar"))
        Dim vazio = Questionarios().Single(Function(q) q.Nome = "Novo questionário")
        Assert.Equal({"Enquadramento", "Nacionalidade", "Idade 15 Set", "Escalão ASE"}, vazio.Perguntas.Select(Function(p) p.Propriadade))
        Assert.All(vazio.Perguntas, Sub(p) Assert.False(p.Ativo))
        Assert.NotEqual(ConfigService.ID_QUESTIONARIO_BASE, vazio.ID)
    End Sub

    <Fact>
    Public Sub RemovalIsRefusedWhileClassesUseTheQuestionnaire()
        Dim app = Ui.App()
        ' The app is kept in a local so the marking of questionnaire "1" as used by two classes
        ' reaches the screen. Removal must then warn with each class on its own line after
        ' vbNewLine, and open no yes-or-no box.
        app.IDsQuestionariosUsados("1") = New List(Of String) From {"7º A", "8º B"}
        Dim s As New ListarLinhasConfiguracao()
        s.PopulateForm(app)
        Mostrar(s)
        Clicar(s.btnRemoverQuestionario)
        Assert.Equal("Impossível remover o questionário selecionado porque já esta a ser usado pelas Turmas : " & vbNewLine & "7º A" & vbNewLine & "8º B", Aviso())
        Assert.Null(Janela(Of MyYesOrNoMessageBox)())
    End Sub

    <Fact>
    Public Sub RecoveringNeedsAnotherYearAndATick()
        ' Recovery gets three refusals in turn: first that there is nothing to recover, then, once
        ' this year's list is saved, nothing from other years. After last year's config is saved,
        ' confirming the dialog with nothing ticked must warn, and the store must still hold one
        ' questionnaire.
        Dim s = Ecra()
        Clicar(s.btnRecuperarQuestionarios)
        Assert.Equal("Não há questionários a recuperar!", Aviso())
        Call New ConfigService(ANO).Save(Questionarios())
        Clicar(s.btnRecuperarQuestionarios)
        Assert.Equal("Não há questionários a recuperar de outros anos!", Aviso())
        Call New ConfigService(ANO - 1).Save(New ConfigService(ANO - 1).GetConfig())
        Clicar(s.btnRecuperarQuestionarios)
        Clicar(Achar(Of WF.Control)(Janela(Of JRecuperarQuestionarios)(), "btnGravar"))
        Assert.Equal("Não selecionou nenhum questionário a recuperar.", Aviso())
        Assert.Single(Questionarios())
    End Sub
End Class
