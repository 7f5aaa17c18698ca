Imports Caracterizacao.Config
Imports Caracterizacao.Helpers
Imports Caracterizacao.ViewLogic

''' <summary>The school's data of the application, handed in by the host.</summary>
Public Class AppHelper
    ''' <summary>
    ''' AnoLetivo is the school year that CaraterizacaoTurma, ConfigService and DadosExtraService
    ''' each take to pick the stored questionnaires and answers.
    ''' </summary>
    Public Property AnoLetivo As Integer
    Public Property AnoLetivoTexto As String
    Public Property TipoDeEnsino As Integer
    Public Property NomeEsolaImpressao As String
    Public Property Morada As String
    Public Property Telefone As String
    Public Property Fax As String
    Public Property Email As String
    Public Property ImagemEcola As Byte()
    Public Property ImagemRodape As Byte()
    ''' <summary>Questionnaire ID → the classes that use it.</summary>
    Public Property IDsQuestionariosUsados As New Dictionary(Of String, List(Of String))
End Class

''' <summary>The class, handed in by the host.</summary>
Public Class TurmaHelper
    Public Property IDTurma As Integer
    Public Property Turma As String
    Public Property Ano As String
    Public Property EscolaDaTurma As String
    ''' <summary>The ID of the class's questionnaire; "0" or empty for none.</summary>
    Public Property QuestionarioCaracterizacao As String
End Class

''' <summary>The profile of a class: for its students, how many gave each answer.</summary>
Public Class CaraterizacaoTurma
    ''' <summary>
    ''' The student numbers whose answers GetLines loads and counts.
    ''' </summary>
    Private ReadOnly _processos As List(Of Integer)
    Private ReadOnly _anoLetivo As Integer
    Private ReadOnly _questionario As String

    ''' <summary>The other databases hold nothing needed here: the answers are the service's.</summary>
    Public Sub New(backoffice As String, bdCaracterizacao As String, bdInovarMais As String, bdDiario As String, bdRelatorios As String,
                   processos As List(Of Integer), anoLetivo As Integer, tipoDeEnsino As Integer, questionario As String, idTurma As Integer)
        ' The list is kept by reference, so if a caller changes it before GetLines, the change
        ' alters which students are counted.
        _processos = processos
        _anoLetivo = anoLetivo
        _questionario = questionario
    End Sub

    ''' <summary>The student's answers: property → answer.</summary>
    Public Function GetCaraterizacaoAluno(processo As String) As Dictionary(Of String, String)
        ' CInt throws when processo is not numeric text. A student with no stored rows for the
        ' year gets an empty dictionary.
        Return ObjectPersister.DadosExtraService.GetRespostas(CInt(processo), _anoLetivo)
    End Function

    ''' <summary>Per section, each active question marked for aggregation with its counts.</summary>
    Public Function GetLines() As List(Of DataViewLineHolder)
        ' The year's configuration is read again on every call. An ID that matches none of the
        ' year's questionnaires gives an empty list rather than an error.
        Dim q = New ConfigService(_anoLetivo).GetConfig().FirstOrDefault(Function(x) x.ID = _questionario)
        If q Is Nothing Then Return New List(Of DataViewLineHolder)
        ' There is one query per student. ToList runs these queries once here; without it, each
        ' question's Linha call would re-run every student's query while enumerating.
        Dim respostas = _processos.Select(Function(p) ObjectPersister.DadosExtraService.GetRespostas(p, _anoLetivo)).ToList()

        ' A section is placed by the smallest OrdemDaCategoria among its questions, and questions
        ' within it by Ordem. A section with no active aggregated question disappears. For
        ' example, the default framing question never sets ParaAgregacao, so the "Enquadramento"
        ' section never appears here.
        Return q.Perguntas.Where(Function(p) p.Ativo AndAlso p.ParaAgregacao).
            GroupBy(Function(p) p.Categoria).
            Select(Function(g) New DataViewLineHolder With {
                .Categoria = g.Key, .Ordem = g.Min(Function(p) p.OrdemDaCategoria),
                .ListaDeLinhas = g.OrderBy(Function(p) p.Ordem).Select(Function(p) Linha(p, respostas)).ToList()}).
            OrderBy(Function(h) h.Ordem).ToList()
    End Function

    Private Shared Function Linha(p As Pergunta, todas As List(Of Dictionary(Of String, String))) As DataViewLine
        ' A student who lacks the property is read as "" and dropped, as are blank answers and
        ' "[]" (an empty list of options). So every count, Total and Média covers only students
        ' who actually answered.
        Dim respostas = todas.Select(Function(d) If(d.ContainsKey(p.Propriadade), d(p.Propriadade), "")).
            Where(Function(r) Not String.IsNullOrWhiteSpace(r) AndAlso r.Trim() <> "[]").ToList()
        ' Only answers that parse as numbers are kept, and a comma is accepted as the decimal
        ' mark: "7,5" gives 7.5.
        Dim numeros = respostas.Select(Function(r) Utils.ParseNumero(r)).Where(Function(n) n.HasValue).Select(Function(n) n.Value).ToList()
        Dim l As New DataViewLine With {.Legenda = p.Legenda, .Ordem = p.Ordem}

        Select Case p.TipoResposta
            Case TiposResposta.Opcoes
                For Each o In p.Opcoes
                    ' Matching is exact and case-sensitive. An answer that equals no option is
                    ' counted in no item, but it is still counted in Total.
                    l.Items.Add(Tuple.Create(o, respostas.Where(Function(r) r = o).Count()))
                Next
            Case TiposResposta.MultiRespostas
                ' A JSON list is parsed. Any other answer becomes a one-element list. So
                ' ["Música","Leitura"] adds one to Música and one to Leitura.
                Dim listas = respostas.Select(Function(r) If(Utils.EJson(r), r.FromJson(Of List(Of String))(), New List(Of String) From {r})).ToList()
                For Each o In p.Opcoes
                    l.Items.Add(Tuple.Create(o, listas.Where(Function(x) x.Contains(o)).Count()))
                Next
            Case TiposResposta.Intervalos
                For Each i In p.Intervalo
                    Dim inicio = Utils.ParseNumero(i.Key), fim = Utils.ParseNumero(i.Value)
                    ' Both bounds are inclusive. With "13"→"15", the ages 13, 14.5 and 15 count
                    ' under "13-15". An age of 12.5 falls between "10-12" and "13-15" and counts
                    ' in neither.
                    l.Items.Add(Tuple.Create($"{i.Key}-{i.Value}", numeros.Where(Function(n) n >= inicio AndAlso n <= fim).Count()))
                Next
            Case Else
                ' Grouping uses the trimmed text, so "Sim" and "sim" are separate rows. Sorting
                ' compares text, not numbers, so "10" comes before "9".
                For Each valor In respostas.GroupBy(Function(r) r.Trim()).OrderBy(Function(g) g.Key)
                    l.Items.Add(Tuple.Create(valor.Key, valor.Count()))
                Next
        End Select

        ' Total is the number of students who answered, not the sum of the items. For multiple
        ' answers, the items can add up to more than Total.
        If p.ComTotais Then l.OtherItems.Add(Tuple.Create("Total", respostas.Count.ToString()))
        ' The average covers the numeric answers only and is "0" when there are none. With 7, 7
        ' and 8, the result is "7.33". ToString uses the current culture, so the decimal mark
        ' follows it.
        If p.ComMedia Then l.OtherItems.Add(Tuple.Create("Média", If(numeros.Any(), numeros.Average(), 0).ToString("0.##")))
        Return l
    End Function
End Class

Namespace ViewLogic

    Public Class DataViewLine
        Public Property Legenda As String
        Public Property Ordem As Integer
        ''' <summary>Each option, interval or value with how many students gave it.</summary>
        Public Property Items As New List(Of Tuple(Of String, Integer))
        ''' <summary>("Total", n) and ("Média", average) where the question asks for them.</summary>
        Public Property OtherItems As New List(Of Tuple(Of String, String))
    End Class

    Public Class DataViewLineHolder
        Public Property Categoria As String
        Public Property Ordem As Integer
        Public Property ListaDeLinhas As New List(Of DataViewLine)
    End Class

End Namespace
