Imports System.Reflection
Imports Caracterizacao
Imports MySqlConnector

''' <summary>What each test stands on: an empty database, the host's data, and a person's clicks.</summary>
<Collection("Ui")>
Partial Public MustInherit Class Ui
    Implements IDisposable

    Protected Const ANO As Integer = 2026

    Protected Sub New()
        Using cn As New MySqlConnection(InovarMais.Core.SQL.GetConnectionString(InovarMais.Core.Shared.BdItem.Caracterizacao))
            cn.Open()
            For Each t In {"questionarios", "respostas", "submissoes"}
                Using cmd As New MySqlCommand("DELETE FROM " & t, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        If IO.Directory.Exists(Downloads) Then IO.Directory.Delete(Downloads, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In WF.Application.OpenForms.Cast(Of WF.Form)().ToList()
            f.Close()
        Next
    End Sub

    Protected Shared ReadOnly Property Downloads As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "downloads")

    Protected Shared Function App() As AppHelper
        Return New AppHelper With {.AnoLetivo = ANO, .AnoLetivoTexto = "2026/2027", .NomeEsolaImpressao = "Escola do Teste",
            .Morada = "Rua do Teste", .Telefone = "210000000", .Email = "escola@teste.example"}
    End Function

    Protected Shared Function Turma() As TurmaHelper
        Return New TurmaHelper With {.IDTurma = 1, .Turma = "A", .Ano = "7", .EscolaDaTurma = "Escola do Teste",
            .QuestionarioCaracterizacao = Config.ConfigService.ID_QUESTIONARIO_BASE}
    End Function

    Protected Shared Function Alunos() As Dictionary(Of Integer, String)
        Return New Dictionary(Of Integer, String) From {{1001, "Ana"}, {1002, "Bruno"}}
    End Function

    ''' <summary>Shows the screen in a window, as the example does.</summary>
    Protected Shared Function Mostrar(Of T As WF.Control)(screen As T) As T
        Dim f As New WF.Form With {.ClientSize = New Drawing.Size(1000, 700)}
        f.Controls.Add(screen)
        f.Show()
        WF.Application.DoEvents()
        Return screen
    End Function

    ''' <summary>A control by its name, under root.</summary>
    Protected Shared Function Achar(Of T As WF.Control)(root As WF.Control, name As String) As T
        Return Achar(Of T)(root, Function(c) c.Name = name)
    End Function

    ''' <summary>The first control of that type that fits, under root.</summary>
    Protected Shared Function Achar(Of T As WF.Control)(root As WF.Control, fits As Func(Of T, Boolean)) As T
        If TypeOf root Is T AndAlso fits(CType(root, T)) Then Return CType(root, T)
        For Each c As WF.Control In root.Controls
            Dim r = Achar(c, fits)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>A person's click on the control (the button a Gizmox control shows, else the control).</summary>
    Protected Shared Sub Clicar(c As WF.Control)
        Dim b = c.Controls.OfType(Of WF.ButtonBase)().FirstOrDefault()
        If TypeOf b Is WF.Button Then
            CType(b, WF.Button).PerformClick()
        Else
            Raise(If(b, c), "OnClick")
        End If
        WF.Application.DoEvents()
    End Sub

    Protected Shared Sub Raise(c As WF.Control, method As String, Optional e As EventArgs = Nothing)
        GetType(WF.Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>A person's key press in the text box a Gizmox text box shows: whether it is taken.</summary>
    Protected Shared Function Teclar(caixa As WF.Control, tecla As Char) As Boolean
        Dim e As New WF.KeyPressEventArgs(tecla)
        Raise(caixa.Controls.OfType(Of WF.TextBox)().First(), "OnKeyPress", e)
        Return Not e.Handled
    End Function

    ''' <summary>The newest open window of that type.</summary>
    Protected Shared Function Janela(Of T As WF.Form)() As T
        Return WF.Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    ''' <summary>Answers the open yes/no question.</summary>
    Protected Shared Sub Responder(sim As Boolean)
        Dim q = Janela(Of MyYesOrNoMessageBox)()
        Assert.NotNull(q)
        Clicar(Achar(Of WF.Control)(q, If(sim, "btnSim", "btnNao")))
    End Sub

    ''' <summary>The text of the open warning, which is then closed.</summary>
    Protected Shared Function Aviso() As String
        Dim w = Janela(Of MyOwnMessageBox)()
        If w Is Nothing Then Return Nothing
        Dim text = Achar(Of WF.Control)(w, "lblMensagem").Text
        w.Close()
        Return text
    End Function

    Protected Shared Function Descarga(nome As String) As String
        Dim path = IO.Path.Combine(Downloads, nome)
        Assert.True(IO.File.Exists(path), nome & " was not sent")
        Return path
    End Function

    ''' <summary>The text of a PDF, by poppler's pdftotext.</summary>
    Protected Shared Function TextoPdf(path As String) As String
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", $"-layout ""{path}"" -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    Protected Shared Function Questionarios() As List(Of Config.Questionario)
        Return New Config.ConfigService(ANO).GetConfig()
    End Function
End Class

Partial Public MustInherit Class Ui
    ''' <summary>A person's click on the middle of the link the Gizmox link label shows.</summary>
    Protected Shared Sub Ligar(link As WF.Control)
        Dim inner = link.Controls.OfType(Of WF.LinkLabel)().First()
        Dim e As New WF.MouseEventArgs(WF.MouseButtons.Left, 1, inner.Width \ 2, inner.Height \ 2, 0)
        Raise(inner, "OnMouseDown", e)
        Raise(inner, "OnMouseUp", e)
        WF.Application.DoEvents()
    End Sub
End Class

Partial Public MustInherit Class Ui
    ''' <summary>The question rows an answer screen shows, by caption.</summary>
    Protected Shared Function Linhas(s As ListarAdicionarDadosExtra) As Dictionary(Of String, LinhaDadosExtraCtr)
        Return Linhas(s.pnlWrap)
    End Function

    Protected Shared Function Linhas(painel As Gizmox.WebGUI.Forms.Control) As Dictionary(Of String, LinhaDadosExtraCtr)
        Return painel.Controls.OfType(Of PainelColapsavel)().
            SelectMany(Function(p) p.GetDecoratedControl().Controls.OfType(Of LinhaDadosExtraCtr)()).
            ToDictionary(Function(l) l.lblLegenda.Text, Function(l) l)
    End Function

    ''' <summary>A person's click on a grid cell.</summary>
    Protected Shared Sub ClicarCelula(grid As WF.Control, row As Integer, col As Integer)
        Dim inner = grid.Controls.OfType(Of WF.DataGridView)().First()
        inner.CurrentCell = inner.Rows(row).Cells(col)
        GetType(WF.DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(inner, {New WF.DataGridViewCellEventArgs(col, row)})
    End Sub
End Class

Partial Public MustInherit Class Ui
    ''' <summary>A person's double-click on the row of that caption, in Mono's order: DoubleClick before MouseUp.</summary>
    Protected Shared Sub DuploClique(s As ListarLinhasConfiguracao, legenda As String)
        Dim celula = Achar(Of WF.Label)(s.lvConfig, Function(l) l.Text = legenda)
        Dim e As New WF.MouseEventArgs(WF.MouseButtons.Left, 2, 5, 5, 0)
        Raise(celula, "OnMouseDown", e)
        Raise(celula, "OnDoubleClick")
        Raise(celula, "OnMouseUp", e)
        WF.Application.DoEvents()
    End Sub

    ''' <summary>The configuration screen's row of that caption.</summary>
    Protected Shared Function Linha(s As ListarLinhasConfiguracao, legenda As String) As Gizmox.WebGUI.Forms.ListViewItem
        Return s.lvConfig.Items.First(Function(i) i.SubItems(1).Text = legenda)
    End Function

    ''' <summary>The stored question of the year's first questionnaire.</summary>
    Protected Shared Function Guardada(propriedade As String) As Config.Pergunta
        Return Questionarios()(0).Perguntas.FirstOrDefault(Function(p) p.Propriadade = propriedade)
    End Function

    ''' <summary>Stores a student's answers, given as property, answer, property, answer...</summary>
    Protected Shared Sub GuardarRespostas(processo As Integer, ParamArray respostas As String())
        ObjectPersister.DadosExtraService.SaveExtras(processo, ANO, Enumerable.Range(0, respostas.Length \ 2).
            Select(Function(k) New Config.LinhaDadosExtra With {.Propriadade = respostas(2 * k), .Resposta = respostas(2 * k + 1)}).ToList())
    End Sub
End Class
