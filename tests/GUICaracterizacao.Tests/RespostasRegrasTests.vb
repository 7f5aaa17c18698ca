' Tests for the rules behind the answer controls, the submission lock, the class profile, the
' saved questionnaires, the question editor and the shared helpers. Each test works through the
' helpers it inherits from Ui (Mostrar, Clicar, Responder, Aviso, Teclar) and reads back what the
' screens return. Stored answers are keyed by student number and the year ANO: 1001 for the lock
' test and 2001 to 2004 for the profile. The lock test deletes its answers at the end so that
' other tests do not see them.
Imports Caracterizacao
Imports Caracterizacao.Config
Imports Caracterizacao.Helpers
Imports Caracterizacao.ObjectPersister
Imports G = Gizmox.WebGUI.Forms

''' <summary>The rules the answer and class-profile screens rest on, and the shared helpers.</summary>
Public Class RespostasRegrasTests
    Inherits Ui

    ''' <summary>
    ''' Builds the control for one question "P" from a type, a stored answer and its options, and
    ''' returns what Mostrar gives back for it so its controls can be inspected.
    ''' </summary>
    Private Shared Function Controlo(tipo As TiposResposta, resposta As String, ParamArray opcoes As String()) As LinhaDadosExtraCtr
        Dim c As New LinhaDadosExtraCtr()
        c.PopulateForm(New LinhaDadosExtra With {.Legenda = "P", .TipoResposta = tipo, .Resposta = resposta, .OpcoesRespostas = opcoes.ToList()})
        Return Mostrar(c)
    End Function

    <Fact>
    Public Sub EachAnswerTypeIsShownAndReadBackAsStored()
        ' With options A and B and the stored answer "B", the second radio starts checked.
        ' Clicking the first radio clears it, so the answer read back becomes "A".
        Dim uma = Controlo(TiposResposta.Opcoes, "B", "A", "B")
        Dim radios = uma.pnlWrap.Controls.OfType(Of G.RadioButton)().ToList()
        Assert.True(radios(1).Checked)
        Clicar(radios(0))
        Assert.False(radios(1).Checked)
        Assert.Equal("A", uma.GetLinhaDados().Resposta)

        ' Several options are stored as a JSON list. The test expects four options to take two
        ' lines of ALTURAPORLINHA.
        Dim varias = Controlo(TiposResposta.MultiRespostas, "[""A""]", "A", "B", "C", "D")
        Dim checks = varias.pnlWrap.Controls.OfType(Of G.CheckBox)().ToList()
        Assert.Equal({True, False, False, False}, checks.Select(Function(c) c.Checked))
        Assert.Equal(2 * LinhaDadosExtraCtr.ALTURAPORLINHA, varias.Height)
        ' Unchecking every box gives an empty answer, not "[]".
        checks(0).Checked = False
        Assert.Equal("", varias.GetLinhaDados().Resposta)
        checks(1).Checked = True
        checks(3).Checked = True
        ' The list follows the options' order: boxes 1 and 3 give B then D.
        Assert.Equal("[""B"",""D""]", varias.GetLinhaDados().Resposta)

        ' "2,5" is shown exactly as stored.
        Dim numero = Controlo(TiposResposta.Numerico, "2,5")
        Dim caixa = CType(numero.pnlWrap.Controls.Single(), G.TextBox)
        Assert.Equal("2,5", caixa.Text)
        Assert.Equal(Utils.PositiveDecimalVazio().ValidationFunction, caixa.Validator.ValidationFunction)
        ' For "a5,." then backspace (char 8), the expected results show that a digit, the comma
        ' and backspace are accepted, while a letter and the dot are refused.
        Assert.Equal({False, True, True, False, True}, "a5,.".Select(Function(k) Teclar(caixa, k)).Concat({Teclar(caixa, ChrW(8))}))
        caixa.Text = "3"
        Assert.Equal("3", numero.GetLinhaDados().Resposta)
        ' An interval question gets a text box with no validator.
        Assert.Null(CType(Controlo(TiposResposta.Intervalos, "").pnlWrap.Controls.Single(), G.TextBox).Validator)
    End Sub

    <Fact>
    Public Sub TheLockButtonFollowsTheSubmissionState()
        ' The saved answers plus permission to resubmit are what make the button offer "Bloquear a
        ' edição".
        DadosExtraService.SaveExtrasAndSetSubmetido(1001, ANO, New List(Of LinhaDadosExtra))
        DadosExtraService.SetPodeSubmeterNovamente(1001, ANO, True)
        Dim s As New ListarAdicionarDadosExtra()
        s.PopulateForm(1001, Alunos(), Turma(), App())
        Mostrar(s)
        Assert.Equal("Bloquear a edição", s.btnReDisponibilizar.Text)
        Clicar(s.btnReDisponibilizar)
        ' Answering no to the confirmation leaves the permission unchanged.
        Responder(False)
        Assert.True(DadosExtraService.GetIfAlunoCanSubmeterNovamente(1001, ANO))
        ' After saving, with its warning dismissed through Aviso, the student can no longer
        ' resubmit and the button switches to "Voltar a disponibilizar".
        Clicar(s.btnSave)
        Aviso()
        Assert.False(DadosExtraService.GetIfAlunoCanSubmeterNovamente(1001, ANO))
        Assert.Equal("Voltar a disponibilizar", s.btnReDisponibilizar.Text)
        ' Removes student 1001's answers so that the questionnaire counts as unanswered again.
        DadosExtraService.DeleteExtras(1001, ANO)
        Assert.False(DadosExtraService.QuestionarioRespondido(1001, ANO))
    End Sub

    <Fact>
    Public Sub AClassWithoutQuestionnaireShowsNothing()
        Dim t = Turma()
        ' A class whose questionnaire is "0" gets no question controls at all.
        t.QuestionarioCaracterizacao = "0"
        Dim s As New ListarAdicionarDadosExtra()
        s.PopulateForm(1001, Alunos(), t, App())
        Assert.Empty(s.pnlWrap.Controls)
    End Sub

    <Fact>
    Public Sub TheClassProfileCountsOptionsIntervalsAndValuesWithTotalAndAverage()
        Dim respostas = {
            ({"Horas de estudo por semana", "1", "Tempos livres", "[""Música"",""Jogos""]", "Disciplina favorita", "Inglês", "Horas de descanso", "8"}),
            ({"Horas de estudo por semana", "4,5", "Tempos livres", "[""Jogos""]", "Disciplina favorita", "Inglês", "Horas de descanso", "7"}),
            ({"Horas de estudo por semana", "4", "Tempos livres", "", "Disciplina favorita", "Artes", "Horas de descanso", ""}),
            ({"Horas de estudo por semana", "11", "Tempos livres", "[""Leitura""]", "Disciplina favorita", "", "Horas de descanso", "9"})}
        For i = 0 To respostas.Length - 1
            GuardarRespostas(2001 + i, respostas(i))
        Next
        Dim lista = Questionarios()
        ' A question taken out of aggregation disappears from Hábitos, and an inactive one
        ' disappears from Dados dos Alunos. Both changes are saved for ANO before the profile is
        ' built.
        lista(0).Perguntas.First(Function(p) p.Propriadade = "Transporte para a escola").ParaAgregacao = False
        lista(0).Perguntas.First(Function(p) p.Propriadade = "Nacionalidade").Ativo = False
        Call New ConfigService(ANO).Save(lista)

        Dim linhas = New CaraterizacaoTurma("", "", "", "", "", {2001, 2002, 2003}.ToList(), ANO, 1, "1", 1).GetLines()
        Assert.Equal({"Dados dos Alunos", "Hábitos"}, linhas.Select(Function(h) h.Categoria))
        Assert.DoesNotContain("Nacionalidade", linhas(0).ListaDeLinhas.Select(Function(l) l.Legenda))
        Dim habitos = linhas(1).ListaDeLinhas.ToDictionary(Function(l) l.Legenda)
        Assert.False(habitos.ContainsKey("Transporte para a escola"))
        Dim itens = Function(legenda As String) habitos(legenda).Items.Select(Function(t) t.Item1 & "=" & t.Item2)
        ' Study hours 1, 4.5 and 4 give one answer in 0-2 and two in 3-5.
        Assert.Equal({"0-2=1", "3-5=2", "6-10=0"}, itens("Horas de estudo por semana"))
        ' Jogos is chosen by students 2001 and 2002, Música only by 2001. The empty answer of 2003
        ' counts toward no option.
        Assert.Equal({"Desporto=0", "Música=1", "Leitura=0", "Jogos=2"}, itens("Tempos livres"))
        Assert.Equal({"Artes=1", "Inglês=2"}, itens("Disciplina favorita"))
        ' The average takes "4,5" as 4.5: (1 + 4.5 + 4) / 3 = 9.5 / 3.
        Assert.Equal({"Média=" & (9.5 / 3).ToString("0.##")}, habitos("Horas de estudo por semana").OtherItems.Select(Function(t) t.Item1 & "=" & t.Item2))
        ' Rest hours 8, 7 and an empty answer give Total=2 and Média 7.5, so the empty answer
        ' counts in neither figure.
        Assert.Equal({"Total=2", "Média=" & 7.5.ToString("0.##")}, habitos("Horas de descanso").OtherItems.Select(Function(t) t.Item1 & "=" & t.Item2))
    End Sub

    <Fact>
    Public Sub TheDefaultQuestionnaireIsNewOnEveryCallAndSavedYearsKeepTheirOwn()
        Dim padrao = DefaultConfig.DefaultConfigIncial()
        ' Changing the returned default must not reach the next call, because each call builds a
        ' new list.
        padrao(1).Ativo = False
        Assert.True(DefaultConfig.DefaultConfigIncial()(1).Ativo)
        ' Before any save for the year, the only questionnaire is the base one and no year is
        ' listed.
        Assert.Equal(ConfigService.ID_QUESTIONARIO_BASE, Questionarios().Single().ID)
        Assert.Empty(ConfigService.GetAvailableYears())
        Dim guardados = Questionarios()
        guardados(0).Nome = "Do ano"
        Call New ConfigService(ANO).Save(guardados)
        ' Once saved, the year returns its own questionnaire and appears among the available
        ' years.
        Assert.Equal("Do ano", Questionarios().Single().Nome)
        Assert.Equal({ANO}, ConfigService.GetAvailableYears())
        ' The deep clone shares no questions with the original, so renaming one in the copy leaves
        ' the original unchanged.
        Dim copia = guardados(0).DeepClone()
        copia.Perguntas(0).Legenda = "Outra"
        Assert.NotEqual("Outra", guardados(0).Perguntas(0).Legenda)
    End Sub

    <Fact>
    Public Sub TheEditorGivesTheAnswerTypeByTheNamesTheScreensRead()
        Dim ed As New ConfigCaraterizacao()
        ' The editor returns an int, and the enum's aliases share values, so
        ' NumerosDecimaisPositivos equals Numerico (4).
        ed.rbtNumerico.Checked = True
        Assert.Equal(CInt(TiposResposta.NumerosDecimaisPositivos), ed.GetTipoResposta())
        ' Intervals clears the number option and gives 1.
        ed.rbtIntervalos.Checked = True
        Assert.False(ed.rbtNumerico.Checked)
        Assert.Equal(CInt(TiposResposta.Numericas), ed.GetTipoResposta())
        ed.cbMultiplasEscolhas.Checked = True
        ' Ticking multiple choice does not change an interval question.
        Assert.Equal(CInt(TiposResposta.Numericas), ed.GetTipoResposta())
        ed.rbtOpcoes.Checked = True
        ' Options with multiple choice ticked give 3, the value VariosChecks shares with
        ' MultiRespostas.
        Assert.Equal(CInt(TiposResposta.VariosChecks), ed.GetTipoResposta())
    End Sub

    <Fact>
    Public Sub TheExcelExportHelpersReadListsAndGroupYears()
        Assert.True(Caracterizacao.Helpers.Utils.EJson("[""a"",""b""]"))
        ' "a, b" has no brackets, so it is not taken as a list. The empty string fails the blank
        ' check.
        Assert.False(Caracterizacao.Helpers.Utils.EJson("a, b"))
        Assert.False(Caracterizacao.Helpers.Utils.EJson(""))
        ' Trace: the inputs are sorted to 1, 2, 3, 5; the run 1 to 3 becomes "1º-3º" and 5 stands
        ' alone as "5º".
        Assert.Equal("1º-3º, 5º", Caracterizacao.Helpers.Utils.GetStringAnosAgrupado(New List(Of String) From {"3", "1", "2", "5"}))
    End Sub

    <Fact>
    Public Sub PropoeNovoNomeFindsTheFirstFreeSuffix()
        ' With no names taken, or none equal to the proposal, the name is returned unchanged.
        Assert.Equal("Turma", Utils.PropoeNovoNome("Turma", Nothing))
        Assert.Equal("Turma", Utils.PropoeNovoNome("Turma", {"Outra"}))
        ' "Turma" and "Turma(1)" are taken, so the first free suffix is (2).
        Assert.Equal("Turma(2)", Utils.PropoeNovoNome("Turma", {"Turma", "Turma(1)"}))
        ' The expectation shows that names are compared with case: "turma" does not clash with
        ' "Turma".
        Assert.Equal("turma", Utils.PropoeNovoNome("turma", {"Turma"}))
    End Sub

    <Fact>
    Public Sub MyMsgFormatsItsWarnings()
        ' The argument "3" fills the {0} in the warning's text.
        MyMsg.W(MyMsg.MyWarnings.ForamImportadosXRegistosComSucesso, "3")
        Assert.Equal("Foram importados 3 registo(s) com sucesso.", Aviso())
        ' Without arguments, the text keeps {0} as written.
        MyMsg.W(MyMsg.MyWarnings.ForamImportadosXRegistosComSucesso)
        Assert.Equal("Foram importados {0} registo(s) com sucesso.", Aviso())
        ' Several messages are joined with vbNewLine.
        MyMsg.W({"a", "b"})
        Assert.Equal("a" & vbNewLine & "b", Aviso())
        ' An empty argument array still formats, and {0} with no argument throws FormatException.
        Assert.Throws(Of FormatException)(Sub() MyMsg.W(MyMsg.MyWarnings.ForamImportadosXRegistosComSucesso, New String() {}))
    End Sub
End Class
