Imports Caracterizacao.Config
Imports Caracterizacao.Helpers

Namespace ObjectPersister

    ''' <summary>Each student's answers and the state of their submission, per school year.</summary>
    Public NotInheritable Class DadosExtraService

        ''' <summary>The student's stored answers: property → answer.</summary>
        Friend Shared Function GetRespostas(processo As Integer, anoLetivo As Integer) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)
            Using cn = Db.Open(), cmd = Db.Command(cn, "SELECT propriedade, resposta FROM respostas WHERE processo = @p AND ano_letivo = @ano",
                                                   "@p", processo, "@ano", anoLetivo), r = cmd.ExecuteReader()
                While r.Read()
                    ' If the same property is read twice, the last row read wins.
                    d(r.GetString(0)) = r.GetString(1)
                End While
            End Using
            Return d
        End Function

        ''' <summary>A line for each question of the questionnaire that users fill, with the student's answer.</summary>
        Public Shared Function GetExtras(processo As Integer, anoLetivo As Integer, questionario As String) As List(Of LinhaDadosExtra)
            ' The lookup is the same as in GetLines: an unknown questionnaire ID gives an empty
            ' list.
            Dim q = New ConfigService(anoLetivo).GetConfig().FirstOrDefault(Function(x) x.ID = questionario)
            If q Is Nothing Then Return New List(Of LinhaDadosExtra)
            Dim respostas = GetRespostas(processo, anoLetivo)
            ' Inactive questions are included, with Ativo passed on. The order is by section, then
            ' by question, and ToEdit is always True.
            Return q.Perguntas.Where(Function(p) p.PodeSerPreenchidoPeloUtilizador).
                OrderBy(Function(p) p.OrdemDaCategoria).ThenBy(Function(p) p.Ordem).
                Select(Function(p) New LinhaDadosExtra With {
                    .Propriadade = p.Propriadade, .Legenda = p.Legenda, .Categoria = p.Categoria, .OrdemCategoria = p.OrdemDaCategoria,
                    .Ordem = p.Ordem, .TipoResposta = p.TipoResposta, .Ativo = p.Ativo, .ToEdit = True,
                    .OpcoesRespostas = If(p.TipoResposta = TiposResposta.Opcoes OrElse p.TipoResposta = TiposResposta.MultiRespostas,
                                          New List(Of String)(p.Opcoes), New List(Of String)),
                    .Resposta = If(respostas.ContainsKey(p.Propriadade), respostas(p.Propriadade), "")}).ToList()
        End Function

        ''' <summary>GetExtras grouped by section, in section order.</summary>
        Public Shared Function GetExtrasAgrupados(processo As Integer, anoLetivo As Integer, questionario As String) As Dictionary(Of String, List(Of LinhaDadosExtra))
            Dim d As New Dictionary(Of String, List(Of LinhaDadosExtra))
            ' Within a section, lines keep the order of GetExtras.
            For Each l In GetExtras(processo, anoLetivo, questionario)
                If Not d.ContainsKey(l.Categoria) Then d(l.Categoria) = New List(Of LinhaDadosExtra)
                d(l.Categoria).Add(l)
            Next
            Return d
        End Function

        ''' <summary>
        ''' Each line is written by its own command on one connection, with no transaction. If a
        ''' write fails partway, the lines before it stay saved.
        ''' </summary>
        Public Shared Sub SaveExtras(processo As Integer, anoLetivo As Integer, linhas As List(Of LinhaDadosExtra))
            Using cn = Db.Open()
                For Each l In linhas
                    Using cmd = Db.Command(cn, "REPLACE INTO respostas (processo, ano_letivo, propriedade, resposta) VALUES (@p, @ano, @prop, @resp)",
                                           "@p", processo, "@ano", anoLetivo, "@prop", l.Propriadade, "@resp", If(l.Resposta, ""))
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End Sub

        ''' <summary>Saves, and marks the questionnaire submitted: locked for the student.</summary>
        Public Shared Sub SaveExtrasAndSetSubmetido(processo As Integer, anoLetivo As Integer, linhas As List(Of LinhaDadosExtra))
            SaveExtras(processo, anoLetivo, linhas)
            ' This runs only after the answers are saved, so if saving throws, the questionnaire
            ' is not marked submitted.
            SetPodeSubmeterNovamente(processo, anoLetivo, False)
        End Sub

        ''' <summary>Deletes all the student's answers of the year, and so its submission.</summary>
        Public Shared Sub DeleteExtras(processo As Integer, anoLetivo As Integer)
            Using cn = Db.Open()
                ' The table names come from this fixed array, so the interpolation can only insert
                ' these two names.
                For Each tabela In {"respostas", "submissoes"}
                    Using cmd = Db.Command(cn, $"DELETE FROM {tabela} WHERE processo = @p AND ano_letivo = @ano", "@p", processo, "@ano", anoLetivo)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End Sub

        Public Shared Function QuestionarioRespondido(processo As Integer, anoLetivo As Integer) As Boolean
            ' Any row in submissoes counts as submitted, whatever its flag says.
            Return Submissao(processo, anoLetivo) IsNot Nothing
        End Function

        Public Shared Function GetIfAlunoCanSubmeterNovamente(processo As Integer, anoLetivo As Integer) As Boolean
            ' A student who never submitted gets False here. Callers must check
            ' QuestionarioRespondido to tell that case from a locked submission.
            Return Submissao(processo, anoLetivo).GetValueOrDefault()
        End Function

        Public Shared Sub SetPodeSubmeterNovamente(processo As Integer, anoLetivo As Integer, pode As Boolean)
            ' This writes the flag, creating the submission row when there is none. The same path
            ' is used to lock after a submit and to reopen.
            Using cn = Db.Open(), cmd = Db.Command(cn, "REPLACE INTO submissoes (processo, ano_letivo, pode_submeter_novamente) VALUES (@p, @ano, @pode)",
                                                   "@p", processo, "@ano", anoLetivo, "@pode", pode)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>Whether the student may submit again; Nothing when never submitted.</summary>
        Private Shared Function Submissao(processo As Integer, anoLetivo As Integer) As Boolean?
            Using cn = Db.Open(), cmd = Db.Command(cn, "SELECT pode_submeter_novamente FROM submissoes WHERE processo = @p AND ano_letivo = @ano",
                                                   "@p", processo, "@ano", anoLetivo)
                Dim v = cmd.ExecuteScalar()
                ' A missing row and a NULL flag both give Nothing, so both read as never
                ' submitted.
                If v Is Nothing OrElse v Is DBNull.Value Then Return Nothing
                ' A numeric column converts as non-zero → True.
                Return Convert.ToBoolean(v)
            End Using
        End Function
    End Class

End Namespace
