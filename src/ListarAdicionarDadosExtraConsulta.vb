' Shows a process's extra data grouped by key for the current school year and the class's
' questionnaire. Each group becomes an AgruparListaDadosExtra inside a collapsible panel. Saving
' reads the lines back from those panels, refreshes the cached data and persists them.
' PopulateForm must run first, because it sets the process, class and helper that saving relies
' on.
Imports Caracterizacao
Imports Caracterizacao.Config
Imports Gizmox.WebGUI.Forms


Public Class ListarAdicionarDadosExtraConsulta
    Dim data As New Dictionary(Of String, List(Of LinhaDadosExtra))
    Dim populate As Boolean = False
    Dim turma As TurmaHelper
    Dim processo As Integer
    Dim helper As AppHelper
    Dim lpdf As New List(Of IO.Stream)

    Sub PopulateForm(processo As Integer, turma As TurmaHelper, helper As AppHelper)
        Me.processo = processo
        Me.turma = turma
        Me.helper = helper
        data = ObjectPersister.DadosExtraService.GetExtrasAgrupados(processo, helper.AnoLetivo, turma.QuestionarioCaracterizacao)
        pnlWrap.Controls.Clear()
        For Each kvp As KeyValuePair(Of String, List(Of LinhaDadosExtra)) In data
            ' A group with no active lines gets no panel, so its lines are neither shown nor
            ' collected on save.
            If kvp.Value.Where(Function(x) x.Ativo).Count = 0 Then Continue For
            Dim novoAg As New AgruparListaDadosExtra With {.Width = pnlWrap.Width - 15}
            novoAg.Populate(kvp.Value, kvp.Key)
            DecorateAndAddControl(novoAg, kvp.Key, False)
        Next
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim savelist As New List(Of LinhaDadosExtra)
        For Each ctr As Control In pnlWrap.Controls
            Dim decorador As PainelColapsavel = TryCast(ctr, PainelColapsavel)
            ' Only collapsible panels are read, so any other control in the wrapper is ignored.
            If decorador Is Nothing Then Continue For
            Dim ag As AgruparListaDadosExtra = TryCast(decorador.GetDecoratedControl, AgruparListaDadosExtra)
            If ag Is Nothing Then
                Exit Sub
            Else
                Dim value = ag.GetLinhaDados
                savelist.AddRange(value.Item2)
                data(value.Item1) = value.Item2
            End If
        Next

        ' If no panel returned any lines, a warning is shown and nothing is persisted.
        If savelist.Count = 0 Then
            MyMsg.W("Não foi possível gravar as alterações.")
        Else
            ObjectPersister.DadosExtraService.SaveExtras(processo, helper.AnoLetivo, savelist)
            MyMsg.W(MyMsg.MyWarnings.DadosGravadosComSucesso)
        End If
    End Sub

    Sub DecorateAndAddControl(ctr As Control, titulo As String, colapsar As Boolean)
        Dim p As New PainelColapsavel
        ' Only the "Dados dos Alunos" title is changed to its singular form for the fourth
        ' argument; the second argument always keeps the original title.
        Dim tit As String = If(titulo = "Dados dos Alunos", "Dados do Aluno", titulo)
        p.PopulateForm(ctr, titulo, colapsar, tit)
        p.Dock = DockStyle.Top
        p.Width = 981
        p.SetPanelWith(981)
        p.Margin = New Padding(0, 2, 4, 0)
        pnlWrap.Controls.Add(p)
    End Sub
End Class
