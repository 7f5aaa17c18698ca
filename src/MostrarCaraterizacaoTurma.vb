' Shows a class's characterization survey results as collapsible panels, one per category, and
' offers four downloads: the class summary report (CT2) as Word or PDF, a per-student Excel sheet,
' a blank data-collection form (CT1) as PDF, and a PDF manual. PopulateForm stores the student
' map, class and app helper in fields, and every button handler reads those fields, so
' PopulateForm must run before any export. Each view or export builds a fresh CaraterizacaoTurma
' from five connection strings, the student keys, school year, teaching type, questionnaire id and
' class id. It then reshapes that object's category lines or per-student answers for the target.
' GetCT2 is Shared, so the CT2 report can be built without an instance of this control.
Imports Caracterizacao
Imports InovarMais.Core
Imports InovarMais.Core.Web
Imports InovarMais.Reporting
Imports Caracterizacao.Config
Imports Caracterizacao.ViewLogic
Imports Caracterizacao.Helpers
Imports ManageExcel
Imports ServiceStack.Text
Imports System.IO
Imports System.Drawing
Imports Gizmox.WebGUI.Forms

Public Class MostrarCaraterizacaoTurma
    Inherits UserControlBase

    'ValoresDefault'
    Private processos As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
    Private _turma As TurmaHelper
    Private helper As AppHelper = New AppHelper()
    ''' <summary>
    ''' Stored so that the parameterless PopulateForm and the refresh handler can rebuild the view
    ''' with the same manual-link visibility.
    ''' </summary>
    Dim _mostraManual As Boolean
    ''' <summary>
    ''' Height of the control before any category panels were added. It is captured on the first
    ''' populate so that later populates start from it and don't add the panel heights again.
    ''' </summary>
    Dim _alturaInicial As Integer

    Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    'Popular o form'
    Public Sub PopulateForm()
        ' Rebuilds the view from the state kept by the last full PopulateForm call. Before any
        ' such call, processos is empty and _turma is Nothing.
        PopulateForm(processos, _turma, helper, _mostraManual)
    End Sub

    'Popular o form'
    Public Sub PopulateForm(lProcessos As Dictionary(Of Integer, String), turma As TurmaHelper, helper As AppHelper)
        ' Shows the manual link by default.
        PopulateForm(lProcessos, turma, helper, True)

    End Sub
    'Popular o form'
    Public Sub PopulateForm(lProcessos As Dictionary(Of Integer, String), turma As TurmaHelper, helper As AppHelper, mostraManual As Boolean)
        'ValoresDefault'
        processos = lProcessos
        Me._turma = turma
        Me.helper = helper
        _mostraManual = mostraManual
        ' The manual link is hidden when mostraManual is False. The state kept in the fields above
        ' is what the export buttons later use.
        linkManual.Visible = mostraManual

        Dim backoffice As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.BOPT)
        Dim bdCaracterizacao As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Caracterizacao)
        Dim bdInovarMais As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.General)
        Dim [DO] As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Diario)
        Dim bdRelatorios As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Relatorios)
        ' Only the dictionary keys (student ids) are passed. The names stay in processos for the
        ' Excel export.
        Dim dadosTurma As CaraterizacaoTurma = New CaraterizacaoTurma(backoffice, bdCaracterizacao, bdInovarMais, [DO], bdRelatorios, (From x In Me.processos Select x.Key).ToList, helper.AnoLetivo, helper.TipoDeEnsino, turma.QuestionarioCaracterizacao, turma.IDTurma)

        If Me.pnlWrap Is Nothing Then
            Me.pnlWrap = New Panel()
        End If


        ' Clearing first lets repeated calls replace the panels instead of stacking duplicates.
        Me.pnlWrap.Controls.Clear()
        ' If the height is still 0 after this, it is captured again on the next call. Otherwise
        ' every call resets to the first captured height, so refreshing twice doesn't make the
        ' control grow.
        If _alturaInicial = 0 Then _alturaInicial = Me.Height
        Me.Height = _alturaInicial

        ' Categories are added in descending Ordem. GetCT2 walks the same lines in ascending
        ' Ordem.
        For Each l As DataViewLineHolder In dadosTurma.GetLines.OrderByDescending(Function(x) x.Ordem)

            Dim agrupar As AgruparCaraterizacaoTurma = New AgruparCaraterizacaoTurma()
            agrupar.Populate(l.ListaDeLinhas, l.Categoria)

            ' The control grows by the summed height of the group's child controls, so each new
            ' panel has room. For example, children of 20 and 35 pixels add 55 pixels.
            Dim soma As Integer = 0
            For Each cc As Control In agrupar.Controls
                soma += cc.Height
            Next

            Me.Height += soma
            DecorateAndAddControl(agrupar, l.Categoria, True)
        Next

    End Sub

    ''' <summary>
    ''' Wraps a control in a collapsible panel with the given title. Docking to the top stacks the
    ''' panels vertically inside pnlWrap.
    ''' </summary>
    Sub DecorateAndAddControl(ctr As Control, titulo As String, colapsar As Boolean)
        Dim painel As PainelColapsavel = New PainelColapsavel()
        painel.PopulateForm(ctr, titulo, colapsar)
        painel.Dock = DockStyle.Top
        painel.Margin = New Padding(0, 2, 4, 0)

        Me.pnlWrap.Controls.Add(painel)
    End Sub



    Private Sub btnRefresh_Click(sender As Object, e As EventArgs)
        ' Re-queries the data with the stored state, the same as the parameterless PopulateForm.
        PopulateForm(processos, _turma, helper, _mostraManual)
    End Sub


    'Imprime a caracterização da turma'
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' PrintWord and PrintPDF are given as the two answer handlers of the Word question, so one
        ' dialog picks the CT2 output format.
        MyMsg.YN("Deseja gerar o relatório em formato Word?", AddressOf PrintWord, AddressOf PrintPDF)
    End Sub

    Private Sub PrintWord()
        ' Both print paths build CT2 through GetCT2. Only the toWord flag, the file name and the
        ' content type differ.
        SendFile(GetCT2(processos, _turma, helper, True), "CT2.doc", InovarMais.Core.Shared.DownloadContentType.Word)
    End Sub

    Private Sub PrintPDF()
        SendFile(GetCT2(processos, _turma, helper, False), "CT2.pdf", InovarMais.Core.Shared.DownloadContentType.Pdf)
    End Sub
    'Exporta a caracterização de cada aluno para Excel'
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Property name of the retained-years question. Its answers get GetStringAnosAgrupado
        ' formatting instead of plain CSV.
        Dim anosRetidos As String = "Ano de escolaridade das retenções"
        Dim xls As ManageExcel.PretyXLS

        xls = New ManageExcel.PretyXLS()

        xls.CreatSingleShet("sh")
        Dim fs As Short = 64
        Dim alinhamento As NPOI.SS.UserModel.HorizontalAlignment = NPOI.SS.UserModel.HorizontalAlignment.Center

        ' Keeps the questionnaire's active questions, minus the enquadramento category, sorted by
        ' category order and grouped by category. Each group's question count becomes the column
        ' span of its header cell.
        Dim grupos As Dictionary(Of String, List(Of Pergunta)) = (New ConfigService(helper.AnoLetivo)).GetConfig.FirstOrDefault(Function(x) x.ID = _turma.QuestionarioCaracterizacao).Perguntas _
            .Where(Function(x) x.Ativo) _
                .Where(Function(x) x.Categoria <> DefaultConfig.GetPerguntaEnquadramento.Categoria) _
                .OrderBy(Function(x) x.OrdemDaCategoria) _
                .GroupBy(Function(x) x.Categoria, Function(x) x) _
                .ToDictionary(Function(k) k.Key, Function(v) v.ToList)


        Dim lin1 As List(Of ManageExcel.PretyXLS.Cell) = New List(Of ManageExcel.PretyXLS.Cell)
        Dim lin2 As List(Of ManageExcel.PretyXLS.Cell) = New List(Of ManageExcel.PretyXLS.Cell)
        Dim Perguntas As List(Of String) = New List(Of String)

        ' The sheet has two header rows. Row one has "Alunos" and then one cell per category
        ' spanning its questions. Row two has a blank cell under "Alunos" and then one label per
        ' question.
        lin1.Add(New PretyXLS.Cell("Alunos", 1, fs, alinhamento))
        lin2.Add(New PretyXLS.Cell("", 1, fs, alinhamento))

        Dim dadosTurma As CaraterizacaoTurma = New CaraterizacaoTurma(SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.BOPT), SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Caracterizacao), SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.General), SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Diario), SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Relatorios), (From x In Me.processos Select x.Key).ToList, helper.AnoLetivo, helper.TipoDeEnsino, _turma.QuestionarioCaracterizacao, _turma.IDTurma)

        For Each grupo In grupos

            lin1.Add(New PretyXLS.Cell(grupo.Key, grupo.Value.Count, fs, alinhamento))

            For Each pergunta In grupo.Value.OrderBy(Function(x) x.Ordem)
                Dim str As String = pergunta.Legenda
                ' When two questions in the same category share a legend, both columns show their
                ' property name instead, so the headers stay distinct. For example, two "Idade"
                ' legends in one group become their two property names.
                If grupo.Value.Where(Function(x) x.Legenda = str).Count > 1 Then
                    str = pergunta.Propriadade
                End If

                lin2.Add(New PretyXLS.Cell(str, 1, fs, alinhamento))

                ' Perguntas records the property keys in exactly the column order of row two. The
                ' student rows below fill their cells in this order, so the data lines up with the
                ' headers.
                Perguntas.Add(pergunta.Propriadade)
            Next

        Next

        Dim Linhas As List(Of List(Of ManageExcel.PretyXLS.Cell)) = New List(Of List(Of ManageExcel.PretyXLS.Cell))
        For Each processo In Me.processos
            Dim L As List(Of ManageExcel.PretyXLS.Cell) = New List(Of ManageExcel.PretyXLS.Cell)
            L.Add(New PretyXLS.Cell(processo.Value, 1, fs, alinhamento))
            ' Answers for one student, keyed by question property.
            Dim CaraterizacaoAluno As Dictionary(Of String, String) = dadosTurma.GetCaraterizacaoAluno(CStr(processo.Key))

            For Each Pergunta In Perguntas

                ' A question the student has no answer for falls back to "--", the value passed as
                ' the default of the lookup.
                Dim str As String = InovarMais.Core.Extensions.Collections.Dictionaries.Try(Of String, String)(CaraterizacaoAluno, Pergunta, "--")

                Dim valor = New List(Of String)

                ' JSON answers (multi-valued questions) are parsed into a string list. Other
                ' answers keep their raw text.
                If Caracterizacao.Helpers.Utils.EJson(str) Then
                    valor = str.FromJson(Of List(Of String))()
                End If


                ' A non-empty list is flattened: retained years are grouped by the helper, and
                ' every other list is written as trimmed CSV. For example, ["A","B"] is written as
                ' its CSV form of A and B.
                If valor.Count > 0 Then

                    If Pergunta = anosRetidos Then
                        str = Caracterizacao.Helpers.Utils.GetStringAnosAgrupado(valor)
                    Else
                        str = valor.ToCsv.Trim()
                    End If
                End If

                ' An empty list leaves str as "[]". It is blanked here, so the cell below shows
                ' "--".
                If str = "[]" Then str = ""

                L.Add(New PretyXLS.Cell(If(str = "", "--", str), 1, fs, alinhamento))


            Next

            Linhas.Add(L)


        Next


        xls.AddRow(lin1.ToArray, 10)
        xls.AddRow(lin2.ToArray, 10)
        For Each L In Linhas

            xls.AddRow(L.ToArray, 10)

        Next

        ' The workbook is sent in memory as an .xls download. No file is written.
        SendFile(xls.AsByteArray, "DadosPorAluno.xls", InovarMais.Core.Shared.DownloadContentType.Excel)


    End Sub

    Private Sub linkManual_LinkClicked(sender As Object, e As Gizmox.WebGUI.Forms.LinkLabelLinkClickedEventArgs) Handles linkManual.LinkClicked

        ' Sends a fixed PDF manual from the application's physical path under Manuais.
        SendFile(Utils.GetPhysicalWebPath(Me) + "Manuais\Caracterizacao_turma_DT.pdf", "Caracterizacao.pdf", InovarMais.Core.Shared.DownloadContentType.Pdf)

    End Sub

    ''' <summary>
    ''' Builds CT1, a blank data-collection form with one Formula record per question the user can
    ''' fill, and sends it as PDF.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim relatorio As Relatorios.Alunos.RelatorioCaraterizacao.Relatorio = New Relatorios.Alunos.RelatorioCaraterizacao.Relatorio()
        Dim formulas As New List(Of Relatorios.Alunos.RelatorioCaraterizacao.Formula)

        Dim config = New ConfigService(helper.AnoLetivo)

        ' Only active, user-fillable questions are kept. The sorts are stable, so the final order
        ' is by category order, with question order breaking ties.
        Dim perguntas = config.GetConfig() _
            .FirstOrDefault(Function(x) x.ID = _turma.QuestionarioCaracterizacao).Perguntas _
            .Where(Function(x) x.PodeSerPreenchidoPeloUtilizador AndAlso x.Ativo) _
            .OrderBy(Function(x) x.Ordem) _
            .OrderBy(Function(x) x.OrdemDaCategoria)

        Dim descricao As String = "Standard"

        For Each ques In perguntas

            ' Reset on every question, so one question's instruction text never carries over to
            ' the next.
            descricao = "Standard"
            If ques.TipoResposta = TiposResposta.Multipla_Escolha Then
                descricao = "Podes marcar várias"
            ElseIf ques.TipoResposta = TiposResposta.EscolhaUnica Then
                descricao = "Marca apenas uma"
            End If

            Dim formula = New Relatorios.Alunos.RelatorioCaraterizacao.Formula() With {
                                                           .Pessoa = ques.Categoria,
                                                           .Propriedade = ques.Legenda,
                                                           .IdPergunta = ques.OrdemDaCategoria.ToString + "_" + ques.Ordem.ToString
                                                           }

            With formula
                Dim bmp As Bitmap
                ' A white bitmap stands in for the school logo when the helper has no image bytes.
                If helper.ImagemEcola Is Nothing Then
                    bmp = CType(Utils.GetWhiteBMP(), Bitmap)
                Else
                    bmp = New Bitmap(New MemoryStream(helper.ImagemEcola))
                End If

                .Imagem = bmp


                .Agrupamento = helper.NomeEsolaImpressao
                .AnoLetivo = helper.AnoLetivoTexto
                .Email = helper.Email
                .Fax = helper.Fax
                .Telefone = helper.Telefone
                .IDRelatorio = "CT1"
                .MoradaEscola = helper.Morada

                .Turma = _turma.Turma
                .Ano = _turma.Ano
                .Descricao = descricao
            End With

            Dim opcoes = New List(Of String)


            ' Only single-choice and multiple-choice questions carry options. Other questions go
            ' with an empty list, so Preenche leaves every Opcao field unset.
            If ques.TipoResposta = TiposResposta.EscolhaUnica OrElse ques.TipoResposta = TiposResposta.Multipla_Escolha Then
                For Each opc As String In ques.Opcoes
                    opcoes.Add(opc)
                Next
            End If


            With formula
                .Titulo = "Recolha Inicial de Dados"
            End With

            ' Copies the options into the fixed Opcao fields.
            formula = Preenche(formula, opcoes)


            formulas.Add(formula)
        Next

        relatorio.DataSource = formulas

        Me.SendFile(relatorio.ToPDF(), "CT1.pdf", InovarMais.Core.Shared.DownloadContentType.Pdf)

    End Sub

    ''' <summary>
    ''' Builds the CT2 class summary report and returns it as Word bytes when toWord is True,
    ''' otherwise as PDF bytes. It reads nothing from instance state.
    ''' </summary>
    Public Shared Function GetCT2(lProcessos As Dictionary(Of Integer, String), turma As TurmaHelper, helper As AppHelper, toWord As Boolean) As Byte()
        Dim backoffice As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.BOPT)
        Dim bdCaracterizacao As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Caracterizacao)
        Dim bdInovarMais As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.General)
        Dim [DO] As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Diario)
        Dim bdRelatorios As String = SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Relatorios)
        Dim dadosTurma As CaraterizacaoTurma = New CaraterizacaoTurma(backoffice, bdCaracterizacao, bdInovarMais, [DO], bdRelatorios, (From x In lProcessos Select x.Key).ToList, helper.AnoLetivo, helper.TipoDeEnsino, turma.QuestionarioCaracterizacao, turma.IDTurma)



        Dim RepJALMERA As Relatorios.Alunos.RelatorioCaraterizacaoTurmas.LayoutReport = New Relatorios.Alunos.RelatorioCaraterizacaoTurmas.LayoutReport()
        Dim ItensCategorias As List(Of Relatorios.Alunos.RelatorioCaraterizacaoTurmas.CaraterizacaoTurmas_DataSource) = New List(Of Relatorios.Alunos.RelatorioCaraterizacaoTurmas.CaraterizacaoTurmas_DataSource)
        With helper
            Dim logoCentro As Byte() = .ImagemEcola
            Dim logoRodape As Byte() = .ImagemRodape
            If logoCentro IsNot DBNull.Value Then
                RepJALMERA.ImagemCentro = logoCentro
            End If
            If logoRodape IsNot DBNull.Value Then
                RepJALMERA.ImagemRodape = logoRodape
            End If


        End With


        ' Categories are walked in ascending Ordem, each becoming one report section titled with
        ' its category.
        For Each l As DataViewLineHolder In dadosTurma.GetLines.OrderBy(Function(x) x.Ordem)
            Dim categoriaRelatorio As Relatorios.Alunos.RelatorioCaraterizacaoTurmas.CaraterizacaoTurmas_DataSource = New Relatorios.Alunos.RelatorioCaraterizacaoTurmas.CaraterizacaoTurmas_DataSource()
            categoriaRelatorio.Ordem = l.Ordem
            categoriaRelatorio.Titulo = l.Categoria

            ' Only questions with at least one answer item are included, in question order.
            For Each ques In l.ListaDeLinhas.Where(Function(x) x.Items.Count > 0).OrderBy(Function(x) x.Ordem)
                Dim categoria As Relatorios.Alunos.RelatorioCaraterizacaoTurmas.CategoriaCaraterizacao = New Relatorios.Alunos.RelatorioCaraterizacaoTurmas.CategoriaCaraterizacao()

                ' A question with an empty legend gets an object, but it is never added, so it is
                ' left out of the report.
                If ques.Legenda = "" Then
                Else
                    For Each opcao In ques.Items
                        categoria.Opcoes.Add(New Relatorios.Alunos.RelatorioCaraterizacaoTurmas.CategoriaCaraterizacao.OpcaoCaraterizacao() With {
                           .Designacao = opcao.Item1,
                           .Valor = CStr(opcao.Item2)
                       })
                    Next
                    ' The total or average block is shown only when the question has extra summary
                    ' items. "Total" sets Total, and "Média" or "Media" is converted to Double for
                    ' Media.
                    categoria.ExibirTotal = ques.OtherItems.Count > 0
                    For Each item In ques.OtherItems
                        If item.Item1 = "Total" Then
                            categoria.Total = item.Item2
                        End If
                        If item.Item1.IsIn("Média", "Media") Then
                            categoria.Media = CDbl(item.Item2)
                        End If

                    Next
                    categoria.Titulo = ques.Legenda


                    categoriaRelatorio.Itens.Add(categoria)
                End If

            Next
            ItensCategorias.Add(categoriaRelatorio)
        Next


        With RepJALMERA

            .DadosTitulo.Add(New Relatorios.Alunos.RelatorioCaraterizacaoTurmas.LayoutReport.titulo() With {
                            .localizacao = "C"c,
                            .titulo = "Caracterização Turma"
                            })
            .Agrupamento = helper.NomeEsolaImpressao
            .Morada = helper.Morada
            .NomeRelatorio = "CT2"


            ' The same False orientation is passed explicitly in the final layout call below.
            .orientacaoFolha = False
        End With


        Dim contatos As Relatorios.Alunos.RelatorioCaraterizacaoTurmas.LayoutReport.TodosContatos
        contatos = New Relatorios.Alunos.RelatorioCaraterizacaoTurmas.LayoutReport.TodosContatos()

        contatos.telefone = helper.Telefone
        contatos.email = helper.Email
        contatos.fax = helper.Fax

        RepJALMERA.Contatos.Add(contatos)

        RepJALMERA.Escola = turma.EscolaDaTurma
        RepJALMERA.AnoLetivo = helper.AnoLetivoTexto
        RepJALMERA.Ano = turma.Ano

        RepJALMERA.Turma = turma.Turma
        Dim itens As Relatorios.Alunos.RelatorioCaraterizacaoTurmas.AdicionarItemCaraterizacao = New Relatorios.Alunos.RelatorioCaraterizacaoTurmas.AdicionarItemCaraterizacao()


        RepJALMERA.LayoutRepor(itens.AdicionarItemCaraterizacao(ItensCategorias, RepJALMERA.orientacaoFolha), RepJALMERA, False)

        ' The returned bytes come from this call. toWord decides the format, as PrintWord and
        ' PrintPDF rely on.
        Return RepJALMERA.LayoutRepor(itens.AdicionarItemCaraterizacao(ItensCategorias, False), RepJALMERA, toWord)
    End Function

    ''' <summary>
    ''' Copies up to 18 options, in list order, into Opcao1 to Opcao18 and returns early as soon as
    ''' the list runs out. For example, 3 options set Opcao1 to Opcao3 and return at the Count &lt;
    ''' 4 check. Options past the eighteenth are not copied, and an empty list returns the Formula
    ''' unchanged.
    ''' </summary>
    Private Function Preenche(o As Relatorios.Alunos.RelatorioCaraterizacao.Formula, lista As List(Of String)) As Relatorios.Alunos.RelatorioCaraterizacao.Formula
        If lista.Count < 1 Then Return o
        o.Opcao1 = lista.Item(0)
        If lista.Count < 2 Then Return o
        o.Opcao2 = lista.Item(1)
        If lista.Count < 3 Then Return o
        o.Opcao3 = lista.Item(2)
        If lista.Count < 4 Then Return o
        o.Opcao4 = lista.Item(3)
        If lista.Count < 5 Then Return o
        o.Opcao5 = lista.Item(4)
        If lista.Count < 6 Then Return o
        o.Opcao6 = lista.Item(5)
        If lista.Count < 7 Then Return o
        o.Opcao7 = lista.Item(6)
        If lista.Count < 8 Then Return o
        o.Opcao8 = lista.Item(7)
        If lista.Count < 9 Then Return o
        o.Opcao9 = lista.Item(8)
        If lista.Count < 10 Then Return o
        o.Opcao10 = lista.Item(9)
        If lista.Count < 11 Then Return o
        o.Opcao11 = lista.Item(10)
        If lista.Count < 12 Then Return o
        o.Opcao12 = lista.Item(11)
        If lista.Count < 13 Then Return o
        o.Opcao13 = lista.Item(12)
        If lista.Count < 14 Then Return o
        o.Opcao14 = lista.Item(13)
        If lista.Count < 15 Then Return o
        o.Opcao15 = lista.Item(14)
        If lista.Count < 16 Then Return o
        o.Opcao16 = lista.Item(15)
        If lista.Count < 17 Then Return o
        o.Opcao17 = lista.Item(16)
        If lista.Count < 18 Then Return o
        o.Opcao18 = lista.Item(17)
        Return o

    End Function

End Class
