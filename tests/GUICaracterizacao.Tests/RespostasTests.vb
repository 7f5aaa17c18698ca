' Tests the director's answer screen for one student and the student's own answer screen, driving
' them the way a person would. Each test seeds answers with GuardarRespostas, opens the screen on
' student 1001 through Ecra, finds question rows by caption with Linhas, and checks what was
' stored through Resposta. The base class empties the questionnaire, answer and submission tables
' before each test, so only the seeded answers exist. After every save, Aviso must be called to
' read and close the confirmation before the next click.
Imports Caracterizacao.Config
Imports Caracterizacao.ObjectPersister
Imports G = Gizmox.WebGUI.Forms

''' <summary>The answers of one student, by the class director and by the student.</summary>
Public Class RespostasTests
    Inherits Ui

    Private Function Ecra() As ListarAdicionarDadosExtra
        Dim s As New ListarAdicionarDadosExtra()
        ' Student 1001 is Ana in Alunos, so every assertion on the current student refers to her.
        s.PopulateForm(1001, Alunos(), Turma(), App())
        Return Mostrar(s)
    End Function

    Private Shared Function Resposta(propriedade As String, Optional processo As Integer = 1001) As String
        ' Single throws if the property is missing or appears twice, so each asserted property
        ' must be stored exactly once.
        Return DadosExtraService.GetExtras(processo, ANO, "1").Single(Function(l) l.Propriadade = propriedade).Resposta
    End Function

    <Fact>
    Public Sub ShowsEachQuestionByItsAnswerTypeWithTheStoredAnswer()
        ' The answer is seeded before the screen is built, so the form has to load it from
        ' storage.
        GuardarRespostas(1001, "Pequeno-almoço", "Não")
        Dim s = Ecra()
        Dim painel = s.pnlWrap.Controls.OfType(Of PainelColapsavel)().Single()
        Assert.Equal("Hábitos", painel.Titulo)
        Dim r = Linhas(s)
        Assert.Equal("Não", r("Pequeno-almoço").pnlWrap.Controls.OfType(Of G.RadioButton)().Single(Function(x) x.Checked).Text)
        ' The four check boxes come from the base questionnaire's options for this question.
        Assert.Equal(4, r("Tempos livres").pnlWrap.Controls.OfType(Of G.CheckBox)().Count())
        Assert.IsType(Of G.TextBox)(r("Horas de descanso").pnlWrap.Controls(0))
    End Sub

    <Fact>
    Public Sub SavesTheAnswersAndMarksTheQuestionnaireSubmitted()
        Dim s = Ecra()
        ' The re-availability button stays hidden until the questionnaire has been submitted.
        Assert.False(s.btnReDisponibilizar.Visible)
        Dim r = Linhas(s)
        ' The first radio button is the "Sim" option, as the stored answer below confirms.
        Clicar(r("Pequeno-almoço").pnlWrap.Controls.OfType(Of G.RadioButton)().First())
        r("Tempos livres").pnlWrap.Controls.OfType(Of G.CheckBox)().Single(Function(c) c.Text = "Música").Checked = True
        r("Horas de descanso").pnlWrap.Controls(0).Text = "8"
        Clicar(s.btnSave)
        Assert.Equal("Dados gravados com sucesso.", Aviso())
        Assert.Equal("Sim", Resposta("Pequeno-almoço"))
        ' Multi-choice answers are stored as a JSON array of the checked captions.
        Assert.Equal("[""Música""]", Resposta("Tempos livres"))
        Assert.Equal("8", Resposta("Horas de descanso"))
        ' A save from the director's screen marks the questionnaire as submitted, unlike the
        ' student's save in the last test.
        Assert.True(DadosExtraService.QuestionarioRespondido(1001, ANO))
        Assert.True(s.btnReDisponibilizar.Visible)
    End Sub

    ''' <summary>The captions in the order they show, each option drawn at its full height.</summary>
    Private Shared Function Mostradas(s As ListarAdicionarDadosExtra) As IEnumerable(Of String)
        ' Every radio button or check box must be exactly as tall as the control it wraps, so no
        ' option is clipped.
        Dim opcoes = Linhas(s).Values.SelectMany(Function(l) l.pnlWrap.Controls).Where(Function(c) TypeOf c Is G.RadioButton OrElse TypeOf c Is G.CheckBox)
        Assert.All(opcoes, Sub(o) Assert.Equal(o.Height, CType(o, WF.Control).Controls(0).Height))
        ' Ordering by Top gives the on-screen order, independent of the dictionary's order.
        Return Linhas(s).Values.OrderBy(Function(l) l.Top).Select(Function(l) l.lblLegenda.Text).ToList()
    End Function

    <Fact>
    Public Sub CancelRebuildsFromTheLoadedOrSavedAnswersInTheirOrder()
        GuardarRespostas(1001, "Disciplina favorita", "Música")
        Dim s = Ecra()
        Dim ordem = Mostradas(s)
        ' The row is looked up again on each call because it may be replaced after Button2.
        Dim disciplina = Function() Linhas(s)("Disciplina favorita").pnlWrap.Controls(0)
        For Each valor In {"Música", "Inglês", "Artes"}
            disciplina().Text = valor
            ' "Música" is already stored by the seed, so it is not saved. For "Inglês", it is
            ' saved, typed over with "Outra", then cancel must restore "Inglês".
            If valor <> "Música" Then Clicar(s.btnSave) : Aviso()
            disciplina().Text = "Outra"
            Clicar(s.Button2)
            Assert.Equal(valor, disciplina().Text)
            Assert.Equal(ordem, Mostradas(s))
        Next
    End Sub

    <Fact>
    Public Sub DeletesAllTheStudentsAnswersAfterYes()
        GuardarRespostas(1001, "Disciplina favorita", "Música")
        Dim s = Ecra()
        Clicar(s.btnSave)
        Aviso()
        Clicar(s.btnEliminar)
        ' The answers are deleted only after "yes" is clicked in the confirmation; the stored
        ' answer then reads as an empty string.
        Responder(True)
        Assert.Equal("", Resposta("Disciplina favorita"))
        Assert.Equal("", Linhas(s)("Disciplina favorita").pnlWrap.Controls(0).Text)
        Assert.False(s.btnReDisponibilizar.Visible)
        ' This checks option heights again after the screen is rebuilt.
        Mostradas(s)
        Clicar(s.btnSave)
        Aviso()
        Assert.True(s.btnReDisponibilizar.Visible)
    End Sub

    <Fact>
    Public Sub PrintsTheWholeClassOrTheCurrentStudent()
        GuardarRespostas(1002, "Disciplina favorita", "Geografia")
        Dim s = Ecra()
        Clicar(s.btnImprimir)
        ' "Yes" prints the whole class, so Bruno's seeded answer appears; "No" below prints only
        ' Ana.
        Responder(True)
        Dim todos = TextoPdf(Descarga("CT1.pdf"))
        Assert.Contains("Ana", todos)
        Assert.Contains("Bruno", todos)
        Assert.Contains("Geografia", todos)
        Clicar(s.btnImprimir)
        Responder(False)
        Dim um = TextoPdf(Descarga("CT1.pdf"))
        Assert.Contains("Ana", um)
        Assert.DoesNotContain("Bruno", um)
    End Sub

    <Fact>
    Public Sub ListsTheStudentsWithUnansweredQuestions()
        Dim s = Ecra()
        Clicar(s.btnPerguntasSemResposta)
        Dim j = Janela(Of JConsultaPerguntaSemResposta)()
        Dim alunos = Achar(Of G.DataGridView)(j, "DGAlunos")
        ' Both students are listed because neither has any stored answer.
        Assert.Equal({"Ana", "Bruno"}, alunos.Rows.Select(Function(r) CStr(r.Cells(0).Value)))
        ' Clicking row 1 selects Bruno and fills the grid of his six unanswered questions.
        ClicarCelula(alunos, 1, 0)
        Dim perguntas = Achar(Of G.DataGridView)(j, "DGPerguntas")
        Assert.Equal("Pequeno-almoço", perguntas.Rows(0).Cells(0).Value)
        Assert.Equal(6, perguntas.Rows.Count)
    End Sub

    <Fact>
    Public Sub MakesTheQuestionnaireAvailableAgainAfterYes()
        ' An empty submission is enough to mark the questionnaire as submitted, which shows the
        ' button.
        DadosExtraService.SaveExtrasAndSetSubmetido(1001, ANO, New List(Of LinhaDadosExtra))
        Dim s = Ecra()
        Assert.Equal("Voltar a disponibilizar", s.btnReDisponibilizar.Text)
        Clicar(s.btnReDisponibilizar)
        Responder(True)
        Assert.True(DadosExtraService.GetIfAlunoCanSubmeterNovamente(1001, ANO))
        Assert.Equal("Bloquear a edição", s.btnReDisponibilizar.Text)
    End Sub

    <Fact>
    Public Sub TheStudentSavesOwnAnswers()
        ' The student's screen takes no student list, only the student number.
        Dim s As New ListarAdicionarDadosExtraConsulta()
        s.PopulateForm(1001, Turma(), App())
        Mostrar(s)
        Linhas(s.pnlWrap)("Disciplina favorita").pnlWrap.Controls(0).Text = "História"
        Clicar(s.btnSave)
        Assert.Equal("Dados gravados com sucesso.", Aviso())
        Assert.Equal("História", Resposta("Disciplina favorita"))
        Assert.False(DadosExtraService.QuestionarioRespondido(1001, ANO))
    End Sub
End Class
