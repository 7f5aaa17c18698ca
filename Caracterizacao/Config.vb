Imports Caracterizacao.Helpers

Namespace Config

    Public Class Pergunta
        Public Property Categoria As String
        Public Property OrdemDaCategoria As Integer
        Public Property Legenda As String
        ''' <summary>
        ''' This is the key under which each student's answer is stored and looked up. Registo sets
        ''' it equal to the legend.
        ''' </summary>
        Public Property Propriadade As String
        Public Property Ordem As Integer
        ''' <summary>
        ''' This decides how CaraterizacaoTurma.Linha counts the answers: by option, by list of
        ''' options, by interval, or by distinct value.
        ''' </summary>
        Public Property TipoResposta As TiposResposta
        Public Property Opcoes As New List(Of String)
        ''' <summary>Each interval's start and end, as typed.</summary>
        Public Property Intervalo As New Dictionary(Of String, String)
        ''' <summary>
        ''' Only questions that are both Ativo and ParaAgregacao are counted for a class. GetExtras
        ''' does not filter on Ativo; it passes the flag on to the line.
        ''' </summary>
        Public Property Ativo As Boolean
        Public Property ParaAgregacao As Boolean
        Public Property ComTotais As Boolean
        Public Property ComMedia As Boolean
        ''' <summary>
        ''' Only questions with this flag reach GetExtras, and so reach the student's form.
        ''' </summary>
        Public Property PodeSerPreenchidoPeloUtilizador As Boolean
        Public Property CreatedByUser As Boolean
        ''' <summary>
        ''' The framing question carries this flag and its text in TextoEnquadramento.
        ''' </summary>
        Public Property IsEnquadramento As Boolean
        Public Property TextoEnquadramento As String
    End Class

    Public Class Questionario
        Public Property ID As String
        Public Property Nome As String
        Public Property Perguntas As New List(Of Pergunta)

        ''' <summary>A copy that shares nothing with this one.</summary>
        Public Function DeepClone() As Questionario
            ' This works by a JSON round trip, so the copy holds only what the serializer writes.
            Return Me.ToJson().FromJson(Of Questionario)()
        End Function
    End Class

    ''' <summary>A question with one student's answer.</summary>
    Public Class LinhaDadosExtra
        Public Property Propriadade As String
        Public Property Legenda As String
        Public Property Categoria As String
        Public Property OrdemCategoria As Integer
        Public Property Ordem As Integer
        Public Property TipoResposta As TiposResposta
        Public Property OpcoesRespostas As New List(Of String)
        ''' <summary>The answer as text; several options as a JSON list; "" when unanswered.</summary>
        Public Property Resposta As String = ""
        Public Property Ativo As Boolean
        Public Property ToEdit As Boolean
    End Class

    ''' <summary>The questionnaires of one school year, stored as ServiceStack JSON.</summary>
    Public Class ConfigService
        ''' <summary>
        ''' This is the ID given to the default questionnaire when the year has nothing saved.
        ''' </summary>
        Public Const ID_QUESTIONARIO_BASE As String = "1"

        Private ReadOnly _anoLetivo As Integer

        Public Sub New(anoLetivo As Integer)
            _anoLetivo = anoLetivo
        End Sub

        ''' <summary>The year's questionnaires; a year with none saved gets the default questionnaire.</summary>
        Public Function GetConfig() As List(Of Questionario)
            Using cn = Db.Open(), cmd = Db.Command(cn, "SELECT config FROM questionarios WHERE ano_letivo = @ano", "@ano", _anoLetivo)
                ' ExecuteScalar takes the first column of the first row. A missing row gives
                ' Nothing, and a NULL gives DBNull, which is not a String; both end with the
                ' default questionnaire.
                Dim json = TryCast(cmd.ExecuteScalar(), String)
                ' A saved list replaces the default entirely. A saved "[]" gives an empty list,
                ' not the default.
                If json IsNot Nothing Then Return json.FromJson(Of List(Of Questionario))()
            End Using
            ' The default is built fresh and is not stored. So the year is absent from
            ' GetAvailableYears until Save is called, and edits to this list are lost unless
            ' saved.
            Return New List(Of Questionario) From {
                New Questionario With {.ID = ID_QUESTIONARIO_BASE, .Nome = "Questionário base", .Perguntas = DefaultConfig.DefaultConfigIncial()}}
        End Function

        ''' <summary>Stores the year's whole list.</summary>
        Public Sub Save(questionarios As List(Of Questionario))
            ' The whole list is written each time. REPLACE INTO removes a row that clashes on a
            ' unique key and then inserts the new one. A question left out of the list is gone for
            ' the year.
            Using cn = Db.Open(), cmd = Db.Command(cn, "REPLACE INTO questionarios (ano_letivo, config) VALUES (@ano, @config)",
                                                   "@ano", _anoLetivo, "@config", questionarios.ToJson())
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>The years with saved questionnaires.</summary>
        Public Shared Function GetAvailableYears() As List(Of Integer)
            Dim anos As New List(Of Integer)
            ' Only years with a saved row are returned, in ascending order.
            Using cn = Db.Open(), cmd = Db.Command(cn, "SELECT ano_letivo FROM questionarios ORDER BY ano_letivo"), r = cmd.ExecuteReader()
                While r.Read()
                    anos.Add(r.GetInt32(0))
                End While
            End Using
            Return anos
        End Function
    End Class

    Public NotInheritable Class DefaultConfig

        ''' <summary>The framing question: its text opens the questionnaire; the screens leave its section out.</summary>
        Public Shared Function GetPerguntaEnquadramento() As Pergunta
            ' ParaAgregacao and PodeSerPreenchidoPeloUtilizador stay False, so this question is
            ' neither counted for a class nor offered in GetExtras.
            Return New Pergunta With {.Categoria = "Enquadramento", .OrdemDaCategoria = 0, .Legenda = "Enquadramento",
                .Propriadade = "Enquadramento", .Ordem = 0, .TipoResposta = TiposResposta.Valores, .Ativo = True, .IsEnquadramento = True,
                .TextoEnquadramento = "Este questionário ajuda o diretor de turma a conhecer os alunos da turma."}
        End Function

        ''' <summary>A new list of the default questions on every call.</summary>
        Public Shared Function DefaultConfigIncial() As List(Of Pergunta)
            Const ALUNO As String = "Dados dos Alunos", HABITOS As String = "Hábitos"
            ' Ordem runs from 0 to 9 across both sections. The sections are placed by
            ' OrdemDaCategoria: 0 for framing, 1 for students, 2 for habits.
            Return New List(Of Pergunta) From {
                GetPerguntaEnquadramento(),
                Registo(ALUNO, 1, "Nacionalidade", 1, TiposResposta.Valores),
                Registo(ALUNO, 1, "Idade 15 Set", 2, TiposResposta.Intervalos, intervalo:={"10", "12", "13", "15", "16", "18"}, media:=True),
                Registo(ALUNO, 1, "Escalão ASE", 3, TiposResposta.Opcoes, opcoes:={"A", "B", "Sem escalão"}),
                Utilizador(HABITOS, 2, "Pequeno-almoço", 4, TiposResposta.Opcoes, opcoes:={"Sim", "Não", "Às vezes"}),
                Utilizador(HABITOS, 2, "Tempos livres", 5, TiposResposta.MultiRespostas, opcoes:={"Desporto", "Música", "Leitura", "Jogos"}),
                Utilizador(HABITOS, 2, "Horas de descanso", 6, TiposResposta.Numerico, totais:=True, media:=True),
                Utilizador(HABITOS, 2, "Horas de estudo por semana", 7, TiposResposta.Intervalos, intervalo:={"0", "2", "3", "5", "6", "10"}, media:=True),
                Utilizador(HABITOS, 2, "Disciplina favorita", 8, TiposResposta.Valores),
                Utilizador(HABITOS, 2, "Transporte para a escola", 9, TiposResposta.Opcoes, opcoes:={"A pé", "Autocarro", "Carro"})}
        End Function

        Private Shared Function Registo(categoria As String, ordemCategoria As Integer, legenda As String, ordem As Integer, tipo As TiposResposta,
                                        Optional opcoes As String() = Nothing, Optional intervalo As String() = Nothing,
                                        Optional totais As Boolean = False, Optional media As Boolean = False) As Pergunta
            ' Every question built here is active and marked for aggregation.
            Dim p As New Pergunta With {.Categoria = categoria, .OrdemDaCategoria = ordemCategoria, .Legenda = legenda, .Propriadade = legenda,
                .Ordem = ordem, .TipoResposta = tipo, .Ativo = True, .ParaAgregacao = True, .ComTotais = totais, .ComMedia = media}
            If opcoes IsNot Nothing Then p.Opcoes.AddRange(opcoes)
            If intervalo IsNot Nothing Then
                ' The array must hold an even count, since the last start would otherwise read
                ' past the end at i + 1. A repeated start overwrites its earlier end.
                For i = 0 To intervalo.Length - 1 Step 2
                    p.Intervalo(intervalo(i)) = intervalo(i + 1)
                Next
            End If
            Return p
        End Function

        Private Shared Function Utilizador(categoria As String, ordemCategoria As Integer, legenda As String, ordem As Integer, tipo As TiposResposta,
                                           Optional opcoes As String() = Nothing, Optional intervalo As String() = Nothing,
                                           Optional totais As Boolean = False, Optional media As Boolean = False) As Pergunta
            Dim p = Registo(categoria, ordemCategoria, legenda, ordem, tipo, opcoes, intervalo, totais, media)
            ' This flag alone is what brings the question into GetExtras and the student's form.
            p.PodeSerPreenchidoPeloUtilizador = True
            Return p
        End Function
    End Class

End Namespace
