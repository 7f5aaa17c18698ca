' Tests the class profile screen shown inside its window: per-answer counts, the CT2 report as
' Word or PDF, the Excel export, the blank CT1 form, and the manual. Ecra seeds two students and
' returns the inner screen. Every output is read back from the downloads folder through Descarga.
Imports NPOI.HSSF.UserModel

''' <summary>The class profile, its reports and export.</summary>
Public Class TurmaTests
    Inherits Ui

    Private Function Ecra() As MostrarCaraterizacaoTurma
        ' Ana answers three questions and Bruno answers two, leaving "Tempos livres" blank for
        ' Bruno.
        GuardarRespostas(1001, "Pequeno-almoço", "Sim", "Horas de descanso", "8", "Tempos livres", "[""Música"",""Leitura""]")
        GuardarRespostas(1002, "Pequeno-almoço", "Sim", "Horas de descanso", "9")
        Dim j As New JMostraCaraterizacaoTurma()
        j.Populate(Alunos(), Turma(), App())
        j.Show()
        ' The window needs its pending events processed before its controls are laid out and
        ' populated.
        WF.Application.DoEvents()
        Return j.MostrarCaraterizacaoTurma1
    End Function

    <Fact>
    Public Sub ShowsPerQuestionHowManyStudentsGaveEachAnswer()
        Dim s = Ecra()
        ' Ordering by Top gives the sections in their on-screen order.
        Dim seccoes = s.pnlWrap.Controls.OfType(Of PainelColapsavel)().OrderBy(Function(p) p.Top).ToList()
        Assert.Equal({"Dados dos Alunos", "Hábitos"}, seccoes.Select(Function(p) p.Titulo))
        ' Captions are trimmed before being used as keys.
        Dim linhas = seccoes(1).GetDecoratedControl().Controls.OfType(Of LinhaCaraterizacaoTurma)().
            ToDictionary(Function(l) l.lblLegenda.Text.Trim(), Function(l) l)
        ' Each indicator is keyed by its label text and maps to its shown value.
        Dim valores = Function(l As LinhaCaraterizacaoTurma, p As Gizmox.WebGUI.Forms.Control) p.Controls.OfType(Of IndicadorControl)().
            ToDictionary(Function(i) i.Texto, Function(i) i.Valor)
        Dim pequenoAlmoco = linhas("Pequeno-almoço")
        ' Both students answered "Sim", so it counts 2 and "Não" counts 0.
        Assert.Equal("2", valores(pequenoAlmoco, pequenoAlmoco.pnlWrap)("Sim"))
        Assert.Equal("0", valores(pequenoAlmoco, pequenoAlmoco.pnlWrap)("Não"))
        Dim descanso = linhas("Horas de descanso")
        Assert.Equal("2", valores(descanso, descanso.pnlMetodos)("Total"))
        ' The mean is (8 + 9) / 2 = 8.5, formatted with the current culture so the decimal
        ' separator matches.
        Assert.Equal(8.5.ToString("0.##"), valores(descanso, descanso.pnlMetodos)("Média"))
    End Sub

    <Fact>
    Public Sub PrintsCT2AsWordOrPdf()
        Dim s = Ecra()
        Clicar(s.Button1)
        ' "Yes" produces the Word file, which is RTF inside a .doc; "No" below produces the PDF.
        Responder(True)
        Dim word = IO.File.ReadAllText(Descarga("CT2.doc"))
        Assert.StartsWith("{\rtf1", word)
        Assert.Contains("Sim: 2", word)
        Clicar(s.Button1)
        Responder(False)
        Dim pdf = TextoPdf(Descarga("CT2.pdf"))
        Assert.Contains("Pequeno-almoço", pdf)
        Assert.Contains("Sim: 2", pdf)
    End Sub

    <Fact>
    Public Sub ExportsEachStudentsAnswersToExcel()
        Dim s = Ecra()
        Clicar(s.Button2)
        Using f = IO.File.OpenRead(Descarga("DadosPorAluno.xls"))
            ' Row 0 holds the section headings, row 1 the question columns, and the rows after
            ' that one student each.
            Dim sheet = New HSSFWorkbook(f).GetSheetAt(0)
            ' An empty cell yields Nothing instead of throwing.
            Dim linha = Function(r As Integer) Enumerable.Range(0, sheet.GetRow(r).LastCellNum).
                Select(Function(c) sheet.GetRow(r).GetCell(c)?.StringCellValue).ToList()
            Assert.Equal({"Alunos", "Dados dos Alunos"}, linha(0).Take(2))
            Assert.Contains("Hábitos", linha(0))
            Dim colunas = linha(1)
            Dim ana = linha(2)
            Assert.Equal("Ana", ana(0))
            Assert.Equal("Sim", ana(colunas.IndexOf("Pequeno-almoço")))
            ' The stored JSON array is flattened into a comma-separated list.
            Assert.Equal("Música,Leitura", ana(colunas.IndexOf("Tempos livres")))
            ' Bruno, on row 3, has no "Tempos livres" answer, which is shown as "--".
            Assert.Equal("--", linha(3)(colunas.IndexOf("Tempos livres")))
        End Using
    End Sub

    <Fact>
    Public Sub PrintsTheBlankFormCT1()
        Dim s = Ecra()
        Clicar(s.Button3)
        Dim pdf = TextoPdf(Descarga("CT1.pdf"))
        Assert.Contains("Tempos livres", pdf)
        ' The blank form includes the question's hint text, and "Nacionalidade" must not appear in
        ' it.
        Assert.Contains("Podes marcar várias", pdf)
        Assert.DoesNotContain("Nacionalidade", pdf)
    End Sub

    <Fact>
    Public Sub SendsTheManual()
        Dim s = Ecra()
        Ligar(s.linkManual)
        ' The sent manual must be byte-for-byte the bundled file.
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Manuais", "Caracterizacao_turma_DT.pdf")),
                     IO.File.ReadAllBytes(Descarga("Caracterizacao.pdf")))
    End Sub
End Class
