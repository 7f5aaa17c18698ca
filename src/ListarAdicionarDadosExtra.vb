' Edits, saves and prints one student's answers to the class's characterization questionnaire,
' shown as one collapsible panel per category. PopulateForm must run first, because it stores the
' process number, the class's students, the class helper and the app helper, which every other
' method reads. Saving reads the rows back out of the panels and also updates the in-memory data
' dictionary that Button2 rebuilds panels from. Printing goes through GetFichaPdf, for the current
' student or, in an async task, for every student merged into one PDF. ToggleBtnDisponibilizar
' keeps the lock button's text in step with the _disponibilizar flag.
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Reporting
Imports Relatorios.Alunos
Imports Caracterizacao
Imports Caracterizacao.Helpers

Public Class ListarAdicionarDadosExtra
    Inherits InovarMais.Core.Web.UserControlBase

    ''' <summary>
    ''' Answers grouped by category name: each key becomes one panel title, and btnSave_Click
    ''' overwrites an entry with the rows read back from its panel.
    ''' </summary>
    Dim data As New Dictionary(Of String, List(Of Config.LinhaDadosExtra))
    Dim populate As Boolean = False
    Dim turma As TurmaHelper
    Dim processo As Integer
    Dim alunos As New Dictionary(Of Integer, String)
    Dim helper As AppHelper
    ''' <summary>
    ''' One PDF stream per student, filled by GeraListaDePDFs and merged by EnviaFicheiro;
    ''' ImprimeTodos replaces it before each run so earlier prints are not merged in again.
    ''' </summary>
    Dim lpdf As New List(Of IO.Stream)

    ''' <summary>
    ''' The fields are assigned before the two calls because both of them read processo, helper and
    ''' turma.
    ''' </summary>
    Public Sub PopulateForm(processo As Integer, alunos As Dictionary(Of Integer, String), turma As TurmaHelper, helper As AppHelper)
        Me.alunos = alunos
        Me.processo = processo
        Me.turma = turma
        Me.helper = helper
        UpdateBtnDisponibilizar()
        RefreshDados()

    End Sub

    Private Sub RefreshDados()
        ' With no questionnaire id, or "0", the method returns before clearing pnlWrap, so the
        ' existing panels and data stay as they were.
        If String.IsNullOrWhiteSpace(turma.QuestionarioCaracterizacao) OrElse turma.QuestionarioCaracterizacao = "0" Then Exit Sub

        data = Caracterizacao.ObjectPersister.DadosExtraService.GetExtrasAgrupados(processo, helper.AnoLetivo, turma.QuestionarioCaracterizacao)
        pnlWrap.Controls.Clear()
        For Each kvp In data
            Dim listdata As List(Of Config.LinhaDadosExtra) = kvp.Value
            ' A category with no active row gets no panel, so its rows are also left out of what
            ' btnSave_Click collects.
            If listdata.Where(Function(x) x.Ativo).Count = 0 Then
                Continue For

            End If
            Dim ctr As New AgruparListaDadosExtra() With {.Width = pnlWrap.Width - 15}
            ctr.Populate(kvp.Value, kvp.Key)
            DecorateAndAddControl(ctr, kvp.Key, False)
        Next
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim lista As New List(Of Config.LinhaDadosExtra)
        ' Only PainelColapsavel children are read. The first panel whose inner control is not an
        ' AgruparListaDadosExtra ends the whole save without a message, so nothing is stored.
        For Each c As Gizmox.WebGUI.Forms.Control In pnlWrap.Controls
            Dim pn As PainelColapsavel = TryCast(c, PainelColapsavel)
            If pn Is Nothing Then Continue For
            Dim dec As AgruparListaDadosExtra = TryCast(pn.GetDecoratedControl, AgruparListaDadosExtra)
            If dec Is Nothing Then Exit Sub
            ' Item1 is the category key and Item2 its rows; the rows both go into the batch to
            ' store and replace that category in data.
            Dim dadosdec = dec.GetLinhaDados()
            lista.AddRange(dadosdec.Item2)
            data(dadosdec.Item1) = dadosdec.Item2
        Next
        If lista.Count = 0 Then
            MyMsg.W("Não foi possível gravar as alterações.")
            Exit Sub
        End If
        ' The rows of every panel are stored in one call. After that the lock button shows the
        ' locked state, because a save counts as a submission.
        Caracterizacao.ObjectPersister.DadosExtraService.SaveExtrasAndSetSubmetido(processo, helper.AnoLetivo, lista)
        UpdateBtnDisponibilizarAoGravar()
        MyMsg.W(MyMsg.MyWarnings.DadosGravadosComSucesso)
    End Sub

    Public Sub DecorateAndAddControl(ctr As Gizmox.WebGUI.Forms.Control, titulo As String, colapsar As Boolean)
        Dim pncolapsavel As New PainelColapsavel
        ' Only the title "Dados dos Alunos" gets the different fourth argument "Dados do Aluno";
        ' every other title is passed twice unchanged.
        pncolapsavel.PopulateForm(ctr, titulo, colapsar, If(titulo = "Dados dos Alunos", "Dados do Aluno", titulo))
        pncolapsavel.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        pncolapsavel.Margin = New Gizmox.WebGUI.Forms.Padding(0, 2, 4, 0)
        pnlWrap.Controls.Add(pncolapsavel)
    End Sub


    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' Yes prints one form per student in alunos; No prints only the current processo.
        MyMsg.YN("Deseja imprimir o formulário para todos os alunos ? ", AddressOf ImprimeTodos, AddressOf Imprime)
    End Sub

    Public Sub ImprimeTodos()
        lpdf = New List(Of System.IO.Stream)
        ' GeraListaDePDFs does the work and EnviaFicheiro is the second callback, which sends the
        ' merged file.
        Me.StartAsyncTask(AddressOf GeraListaDePDFs, AddressOf EnviaFicheiro, 300, "", Nothing)
    End Sub

    Public Sub GeraListaDePDFs()
        For Each kvp As KeyValuePair(Of Integer, String) In alunos
            lpdf.Add(New IO.MemoryStream(GetFichaPdf(kvp.Key, turma.QuestionarioCaracterizacao)))
        Next
        ' Called only after the loop, so the task is marked finished only once every student's
        ' stream is in lpdf.
        SetAsyncTaskAsFinished()
    End Sub

    Private Sub EnviaFicheiro()
        SendFile(Utils.JuntarVariosPDFsNumSo(Me, lpdf), "CT1.pdf", InovarMais.Core.Shared.DownloadContentType.Pdf)

    End Sub
    Public Sub Imprime()
        SendFile(GetFichaPdf(processo, turma.QuestionarioCaracterizacao), "CT1.pdf", InovarMais.Core.Shared.DownloadContentType.Pdf)
    End Sub


    ''' <summary>
    ''' Builds one report row per active, user-fillable question. The questionnaire id must match an
    ''' entry in the year's config, because Perguntas is read from the FirstOrDefault result without
    ''' a check.
    ''' </summary>
    Private Function GetFichaPdf(processo As Integer, questionario As String) As Byte()
        Dim report As New RelatorioCaraterizacao.Relatorio
        Dim lista As New List(Of RelatorioCaraterizacao.Formula)

        Dim dados = Caracterizacao.ObjectPersister.DadosExtraService.GetExtrasAgrupados(processo, helper.AnoLetivo, turma.QuestionarioCaracterizacao)
        Dim svc As New Caracterizacao.Config.ConfigService(helper.AnoLetivo)
        Dim perguntas = svc.GetConfig.FirstOrDefault(Function(x) x.ID = questionario).Perguntas
        ' LINQ's OrderBy is stable, so the second sort by OrdemDaCategoria keeps the Ordem order
        ' within each category. Questions end up grouped by category order, then by question
        ' order.
        For Each pergunta As Config.Pergunta In perguntas.Where(Function(x) x.PodeSerPreenchidoPeloUtilizador AndAlso x.Ativo) _
                .OrderBy(Function(x) x.Ordem).OrderBy(Function(x) x.OrdemDaCategoria)

            Dim nomeAluno = "Standard", descricao As String = "Standard"
            If pergunta.TipoResposta = TiposResposta.VariosChecks Then
                descricao = "Podes marcar várias"
            ElseIf pergunta.TipoResposta = TiposResposta.UmRadioButton Then
                descricao = "Marca apenas uma"
            End If

            ' IdPergunta joins the two orders, e.g. category order 2 and question order 5 give
            ' "2_5".
            Dim f = New RelatorioCaraterizacao.Formula With {.Pessoa = pergunta.Categoria, .Propriedade = pergunta.Legenda, .IdPergunta = pergunta.OrdemDaCategoria.ToString & "_" & pergunta.Ordem.ToString}

            Dim im As Drawing.Bitmap
            ' A missing school image, or bytes that Bitmap rejects with ArgumentException, gives a
            ' white bitmap instead, so the report always has an image. Each question builds its
            ' own bitmap.
            If helper.ImagemEcola Is Nothing Then
                im = Utils.GetWhiteBMP()
            Else
                Try
                    im = New Drawing.Bitmap(New IO.MemoryStream(helper.ImagemEcola))
                Catch ex As ArgumentException
                    im = Utils.GetWhiteBMP()
                End Try
            End If
            ' Process number 0 keeps the name "Standard"; otherwise the name is looked up in
            ' alunos with "" as the fallback.
            If processo <> 0 Then
                nomeAluno = alunos.Try(processo, "")
            End If
            f.NomeAluno = nomeAluno
            f.NumProcesso = processo
            f.Imagem = im


            f.Agrupamento = helper.NomeEsolaImpressao
            f.AnoLetivo = helper.AnoLetivoTexto
            f.Email = helper.Email
            f.Fax = helper.Fax
            f.Telefone = helper.Telefone
            f.IDRelatorio = "CT1.pdf"
            f.MoradaEscola = helper.Morada
            f.Turma = turma.Turma
            f.Ano = turma.Ano
            f.Descricao = descricao

            Dim lp As New List(Of PerguntaRespostaHelper)
            ' The answers come from this question's own category; a category with no answers
            ' yields an empty list, so every option stays unmarked.
            Dim ldx As List(Of Caracterizacao.Config.LinhaDadosExtra) = dados.Try(pergunta.Categoria, New List(Of Caracterizacao.Config.LinhaDadosExtra))
            If pergunta.TipoResposta = TiposResposta.UmRadioButton OrElse pergunta.TipoResposta = TiposResposta.VariosChecks Then 'se for grupo de radio buttons ou checks
                For Each op As String In pergunta.Opcoes
                    Dim txtresposta = op
                    Dim dado = ldx.FirstOrDefault(Function(x) x.Propriadade = pergunta.Propriadade)
                    Dim res As String = ""
                    If pergunta.TipoResposta = TiposResposta.VariosChecks Then
                        ' For checkboxes, the option is marked when its text appears anywhere in
                        ' the stored answer string. A missing answer makes the test Nothing, which
                        ' If treats as False.
                        If dado?.Resposta.Contains(op) Then
                            res = "X"
                        End If
                    Else
                        ' A radio group needs an exact match, so at most one option is marked
                        ' unless option texts repeat.
                        If dado?.Resposta = op Then
                            res = "X"
                        End If
                    End If


                    lp.Add(New PerguntaRespostaHelper With {.Pergunta = op, .Resposta = res})
                Next
            Else
                Dim dado = ldx.FirstOrDefault(Function(x) x.Propriadade = pergunta.Propriadade)
                ' A free-text question yields one row whose Pergunta holds the stored answer, so
                ' the answer prints in the Opcao1 slot with no mark.
                lp.Add(New PerguntaRespostaHelper With {.Pergunta = dado?.Resposta, .Resposta = ""})
            End If
            Dim temOpcoes = (pergunta.TipoResposta = TiposResposta.UmRadioButton OrElse pergunta.TipoResposta = TiposResposta.VariosChecks)
            f.Titulo = "Recolha Inicial de Dados"
            ' The rows fill Opcao1, Opcao2 and so on in the order the options are listed.
            f = Preenche(f, lp)
            ' The answer box is hidden only for free-text questions.
            f.EsconderQuadradoResposta = Not temOpcoes

            lista.Add(f)
        Next
        report.DataSource = lista
        Return report.ToPDF
    End Function


    ''' <summary>
    ''' One printed line: the option or answer text in Pergunta and "X" or "" in Resposta.
    ''' </summary>
    Private Class PerguntaRespostaHelper

        Public Property Pergunta As String
        Public Property Resposta As String

    End Class


    ''' <summary>
    ''' Copies rows into the fixed slots 1 to 18, up to the list's length. With 3 rows, Opcao1 to
    ''' Opcao3 are set and the rest keep their defaults. Rows after the 18th are not printed.
    ''' </summary>
    Private Function Preenche(o As RelatorioCaraterizacao.Formula, lista As List(Of PerguntaRespostaHelper)) As RelatorioCaraterizacao.Formula
        If lista.Count >= 1 Then
            o.Opcao1 = lista(0).Pergunta
        End If
        If lista.Count >= 1 Then
            o.Resposta_Opcao1 = lista(0).Resposta
        End If

        If lista.Count >= 2 Then
            o.Opcao2 = lista(1).Pergunta
        End If
        If lista.Count >= 2 Then
            o.Resposta_Opcao2 = lista(1).Resposta
        End If

        If lista.Count >= 3 Then
            o.Opcao3 = lista(2).Pergunta
        End If
        If lista.Count >= 3 Then
            o.Resposta_Opcao3 = lista(2).Resposta
        End If

        If lista.Count >= 4 Then
            o.Opcao4 = lista(3).Pergunta
        End If
        If lista.Count >= 4 Then
            o.Resposta_Opcao4 = lista(3).Resposta
        End If

        If lista.Count >= 5 Then
            o.Opcao5 = lista(4).Pergunta
        End If
        If lista.Count >= 5 Then
            o.Resposta_Opcao5 = lista(4).Resposta
        End If

        If lista.Count >= 6 Then
            o.Opcao6 = lista(5).Pergunta
        End If
        If lista.Count >= 6 Then
            o.Resposta_Opcao6 = lista(5).Resposta
        End If

        If lista.Count >= 7 Then
            o.Opcao7 = lista(6).Pergunta
        End If
        If lista.Count >= 7 Then
            o.Resposta_Opcao7 = lista(6).Resposta
        End If

        If lista.Count >= 8 Then
            o.Opcao8 = lista(7).Pergunta
        End If
        If lista.Count >= 8 Then
            o.Resposta_Opcao8 = lista(7).Resposta
        End If

        If lista.Count >= 9 Then
            o.Opcao9 = lista(8).Pergunta
        End If
        If lista.Count >= 9 Then
            o.Resposta_Opcao9 = lista(8).Resposta
        End If

        If lista.Count >= 10 Then
            o.Opcao10 = lista(9).Pergunta
        End If
        If lista.Count >= 10 Then
            o.Resposta_Opcao10 = lista(9).Resposta
        End If


        If lista.Count >= 11 Then
            o.Opcao11 = lista(10).Pergunta
        End If
        If lista.Count >= 11 Then
            o.Resposta_Opcao11 = lista(10).Resposta
        End If

        If lista.Count >= 12 Then
            o.Opcao12 = lista(11).Pergunta
        End If
        If lista.Count >= 12 Then
            o.Resposta_Opcao12 = lista(11).Resposta
        End If


        If lista.Count >= 13 Then
            o.Opcao13 = lista(12).Pergunta
        End If
        If lista.Count >= 13 Then
            o.Resposta_Opcao13 = lista(12).Resposta
        End If


        If lista.Count >= 14 Then
            o.Opcao14 = lista(13).Pergunta
        End If
        If lista.Count >= 14 Then
            o.Resposta_Opcao14 = lista(13).Resposta
        End If


        If lista.Count >= 15 Then
            o.Opcao15 = lista(14).Pergunta
        End If
        If lista.Count >= 15 Then
            o.Resposta_Opcao15 = lista(14).Resposta
        End If


        If lista.Count >= 16 Then
            o.Opcao16 = lista(15).Pergunta
        End If
        If lista.Count >= 16 Then
            o.Resposta_Opcao16 = lista(15).Resposta
        End If


        If lista.Count >= 17 Then
            o.Opcao17 = lista(16).Pergunta
        End If
        If lista.Count >= 17 Then
            o.Resposta_Opcao17 = lista(16).Resposta
        End If


        If lista.Count >= 18 Then
            o.Opcao18 = lista(17).Pergunta
        End If
        If lista.Count >= 18 Then
            o.Resposta_Opcao18 = lista(17).Resposta
        End If


        Return o
    End Function

    ''' <summary>
    ''' Rebuilds the panels from the in-memory data without reloading from storage, so the layout
    ''' reflects the last save or load.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        pnlWrap.Controls.Clear()
        For Each kvp In data
            Dim lista As List(Of Config.LinhaDadosExtra) = kvp.Value
            If lista.Where(Function(x) x.Ativo).Count = 0 Then
                Continue For

            End If
            Dim ctr As New AgruparListaDadosExtra() With {.Width = pnlWrap.Width - 15}
            ctr.Populate(kvp.Value, kvp.Key)
            ' Each panel adds 49 plus the heights of its inner controls to the control's height.
            ' For example, children of 20 and 30 make it grow by 99.
            Dim h As Integer = 49
            For Each x As Gizmox.WebGUI.Forms.Control In ctr.Controls
                h = h + x.Height
            Next
            Me.Height = Me.Height + h
            DecorateAndAddControl(ctr, kvp.Key, False)
        Next


    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        Dim msg As String = "Esta operação vai eliminar irreversivelmente todas as respostas." & Environment.NewLine &
             "Pretende continuar?"
        ' The delete runs only if the user confirms.
        MyMsg.YN(msg, AddressOf EliminarRespostasAluno)
    End Sub

    Private Sub EliminarRespostasAluno()
        ' The delete is filtered by process number and school year only, with no questionnaire id.
        Caracterizacao.ObjectPersister.DadosExtraService.DeleteExtras(processo, helper.AnoLetivo)
        ' The panels and the lock button are reloaded so the deleted answers disappear from the screen.
        UpdateBtnDisponibilizar()
        RefreshDados()

    End Sub

    Private Sub btnPerguntasSemResposta_Click(sender As Object, e As EventArgs) Handles btnPerguntasSemResposta.Click

        Dim frm As New JConsultaPerguntaSemResposta

        'para cada aluno, obtem as perguntas sem resposta
        Dim response As New Dictionary(Of String, List(Of String))
        For Each kvp In alunos
            ' GetExtras takes the process number as a string, unlike the integer used elsewhere.
            Dim perguntas As List(Of Config.LinhaDadosExtra) = Caracterizacao.ObjectPersister.DadosExtraService.GetExtras(kvp.Key.ToString, helper.AnoLetivo, turma.QuestionarioCaracterizacao)
            ' An active row counts as unanswered when its answer is null, empty, or "[]" once
            ' trimmed.
            Dim lp = perguntas.Where(Function(x) ((String.IsNullOrEmpty(x.Resposta)) OrElse (x.Resposta.Trim = "[]")) AndAlso x.Ativo)
            Dim lst As New List(Of String)
            ' Categories are listed by their category order, and the questions inside each one by
            ' Ordem, so the list follows the questionnaire layout.
            For Each t In lp.Select(Function(x) Tuple.Create(x.Categoria, x.OrdemCategoria)).Distinct.OrderBy(Function(x) x.Item2)
                For Each tx In lp.Where(Function(x) x.Categoria = t.Item1).OrderBy(Function(x) x.Ordem)
                    lst.Add(tx.Legenda)
                Next
            Next
            If lst.Count > 0 Then
                ' Only students with a missing answer are listed. The key is the student's name,
                ' so two students with the same name share one entry, and the later student's list
                ' wins.
                response(kvp.Value) = lst

            End If
        Next

        frm.PopulateForm(response)

        frm.ShowDialog()

    End Sub

    Private Sub UpdateBtnDisponibilizar()
        ' A questionnaire that was never answered hides the button and leaves _disponibilizar
        ' unchanged.
        Dim respondido As Boolean = Caracterizacao.ObjectPersister.DadosExtraService.QuestionarioRespondido(processo, helper.AnoLetivo)
        If respondido Then
            btnReDisponibilizar.Visible = True
            _disponibilizar = Caracterizacao.ObjectPersister.DadosExtraService.GetIfAlunoCanSubmeterNovamente(processo, helper.AnoLetivo)
            ToggleBtnDisponibilizar()
        Else
            btnReDisponibilizar.Visible = False
        End If
    End Sub
    Private Sub UpdateBtnDisponibilizarAoGravar()
        btnReDisponibilizar.Visible = True
        ' False here means the student can no longer resubmit; the toggle then shows the unlock
        ' text.
        _disponibilizar = False
        ToggleBtnDisponibilizar()

    End Sub
    ''' <summary>
    ''' Before a toggle, this flag says whether the student may resubmit. After it, the flag holds
    ''' the opposite value, which the next click asks to store.
    ''' </summary>
    Dim _disponibilizar As Boolean = False
    Private Sub ToggleBtnDisponibilizar()
        If _disponibilizar Then
            btnReDisponibilizar.Text = "Bloquear a edição"
            ToolTip1.SetToolTip(btnReDisponibilizar, "Clicar neste botão impede que o aluno volte a responder ao questionário.")
        Else
            btnReDisponibilizar.Text = "Voltar a disponibilizar"
            ToolTip1.SetToolTip(btnReDisponibilizar, "Clicar neste botão volta a disponibilizar o questionário ao aluno, no inovar consulta.")
        End If
        ' For example, after a save the flag is False, so the button reads "Voltar a
        ' disponibilizar" and the flag becomes True. A confirmed click then stores True and the
        ' text turns to "Bloquear a edição".
        _disponibilizar = Not _disponibilizar
    End Sub

    Private Sub btnReDisponibilizar_Click(sender As Object, e As EventArgs) Handles btnReDisponibilizar.Click
        Dim msg As String = ""
        ' True means the next confirmation unlocks editing for the student; False means it locks
        ' it.
        If _disponibilizar Then
            msg = "Esta ação desbloqueará o questionário no inovar consulta, pelo que o aluno passa novamente a poder editar as suas respostas e a submetê-las." & Environment.NewLine &
             "Pretende desbloquear a edição?"
        Else
            msg = "Esta ação reporá o questionário como bloqueado no inovar consulta. Nesse caso, eventuais alterações devem ser feitas e guardadas pelo diretor de turma, neste separador." & Environment.NewLine &
             "Pretende bloquear a edição por parte do aluno?"

        End If
        MyMsg.YN(msg, AddressOf UpdateReDisponibilizar)
    End Sub

    Private Sub UpdateReDisponibilizar()
        ' The value is stored first and then flipped, so the button text matches the new stored
        ' state.
        Caracterizacao.ObjectPersister.DadosExtraService.SetPodeSubmeterNovamente(processo, helper.AnoLetivo, _disponibilizar)
        ToggleBtnDisponibilizar()
    End Sub

End Class
