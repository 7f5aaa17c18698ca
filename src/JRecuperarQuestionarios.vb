' Copies questionnaires from another school year into the current one. PopulateForm loads the
' current year's questionnaires and their names. It then fills the year combo with every other
' available year and loads the selected year's questionnaires into the grid, proposing a new name
' for each one whose name is already used. Lists read for other years are kept in a dictionary.
' Saving deep-clones the checked rows with new IDs and unique names, appends them to the current
' list and saves that list; on close, the list goes to the callback only if a save happened.
Imports Caracterizacao.Config
Imports Gizmox.WebGUI.Forms
Imports System.Linq

Public Class JRecuperarQuestionarios

    Private Const __W_SUBJECT__ As String = "Recuperar questionários"
    Private Const __QuestionarioExiste__ As String = "Um questionário com o mesmo nome já existe no ano letivo atual"

    Private sConfig As ConfigService
    ''' <summary>
    ''' Questionnaires per source year, filled the first time each year is shown and then reused, so
    ''' each year is read once while the form is open.
    ''' </summary>
    Private _dQuestionarios As Dictionary(Of Integer, List(Of Questionario))
    Private _lQuestionariosActuais As List(Of Questionario)
    ''' <summary>
    ''' Names in use this year, rebuilt by RecarregaListaNomesQuestionarios and extended during a
    ''' save so rows saved together cannot share a name.
    ''' </summary>
    Private _lNomesQuestionarios As List(Of String)
    Private _onClose As Action(Of List(Of Questionario))
    Private _recuperouQuestionarios As Boolean = False

    ''' <summary>
    ''' Set while the combo's data source and first selection are assigned, so the change handler
    ''' does nothing until PreencheQuestionarios is called once explicitly.
    ''' </summary>
    Private _filling As Boolean
    Private _anoLectivo As Integer
    Private _CorAviso As Drawing.Color = Drawing.Color.Firebrick

    ''' <summary>
    ''' Must run before any other handler, since it creates sConfig, _dQuestionarios and _onClose,
    ''' which they dereference.
    ''' </summary>
    Public Sub PopulateForm(anoLectivo As Integer, OnClose As Action(Of List(Of Questionario)))

        Me.Cursor = Cursors.WaitCursor

        _anoLectivo = anoLectivo
        sConfig = New ConfigService(_anoLectivo)
        _lQuestionariosActuais = sConfig.GetConfig()
        RecarregaListaNomesQuestionarios()

        _dQuestionarios = New Dictionary(Of Integer, List(Of Questionario))
        _onClose = OnClose

        PreencheAnosLectivos()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub PreencheAnosLectivos()
        Dim anosLectivos As List(Of Integer) = ConfigService.GetAvailableYears().ToList

        If (anosLectivos Is Nothing OrElse Not anosLectivos.Any) Then
            FecharComMensagem("Não há questionários a recuperar!")
            Exit Sub
        End If

        ' The current year is not offered as a source; if no other year remains, the form closes
        ' with a message.
        anosLectivos.Remove(_anoLectivo)

        If Not anosLectivos.Any Then
            FecharComMensagem("Não há questionários a recuperar de outros anos!")
            Exit Sub
        End If

        Dim dtAnos As New DataTable
        dtAnos.SetStructure(Of Integer, String)

        For Each ano In anosLectivos.OrderByDescending(Function(x) x)
            dtAnos.Rows.Add(ano, $"{ano}/{ano + 1}")
        Next

        dtAnos.AcceptChanges()
        _filling = True
        cmbAnoLectivo.SetDataSource(dtAnos, "Key", "Value")

        ' Prefer the closest earlier year. Example: current 2023, available 2021 and 2022, selects
        ' 2022; current 2020, available 2021 and 2022, selects 2022, the maximum.
        If anosLectivos.Any(Function(x) x < _anoLectivo) Then
            cmbAnoLectivo.SelectedValue = anosLectivos.
                    Where(Function(x) x < _anoLectivo).Max
        Else
            cmbAnoLectivo.SelectedValue = anosLectivos.Max
        End If

        _filling = False
        PreencheQuestionarios()

    End Sub

    Private Sub cmbAnoLectivo_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbAnoLectivo.SelectedValueChanged
        If _filling OrElse cmbAnoLectivo.SkipSelectedValueChanged(Of Integer)(False) Then Exit Sub

        PreencheQuestionarios()

    End Sub

    Private Sub PreencheQuestionarios()

        Dim anoLectivo As Integer

        If _filling OrElse cmbAnoLectivo.SelectedValue Is Nothing OrElse
        Not Integer.TryParse(cmbAnoLectivo.SelectedValue.ToString, anoLectivo) Then Exit Sub

        If Not _dQuestionarios.ContainsKey(anoLectivo) OrElse _dQuestionarios(anoLectivo) Is Nothing Then
            Dim sConfig As New ConfigService(anoLectivo)
            _dQuestionarios(anoLectivo) = sConfig.GetConfig()
        End If

        dgQuestionarios.Clear

        lblAviso.Visible = False

        Dim novosNomes As New List(Of String)

        ' Each clashing name is checked against this year's names plus the names already proposed
        ' for earlier rows, so two rows never get the same proposal.
        For Each questionario In _dQuestionarios(anoLectivo).OrderBy(Function(x) x.Nome)

            Dim nomeQuestionario As String = questionario.Nome
            Dim novoNome As String = nomeQuestionario
            Dim temQuestionarioMesmoNome As Boolean = _lNomesQuestionarios.Contains(novoNome)

            If temQuestionarioMesmoNome Then
                novoNome = Utils.PropoeNovoNome(novoNome, _lNomesQuestionarios.Union(novosNomes))
            End If

            novosNomes.Add(novoNome)

            ' Columns are original name, editable new name and an unchecked recover flag; the
            ' row's Tag keeps the source questionnaire for saving.
            dgQuestionarios.Rows.Add(nomeQuestionario, novoNome, False)

            With dgQuestionarios.LastRow
                .Tag = questionario

                If temQuestionarioMesmoNome Then

                    lblAviso.Visible = True

                    ' The warning colour and tooltip go on the original-name cell.
                    .Cells(dgtQuestionario.Index).Style.ForeColor = _CorAviso
                    .Cells(dgtQuestionario.Index).ToolTipText = __QuestionarioExiste__

                End If

            End With

        Next

    End Sub

    Private Sub dgQuestionarios_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgQuestionarios.CellBeginEdit

    End Sub

    Private Sub dgQuestionarios_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgQuestionarios.CellEndEdit

        If dgQuestionarios.SkipCellClick(e) Then Exit Sub

        ' Only the edited new name is checked, and only against this year's names, not against
        ' other rows; a cleared cell is checked as an empty string.
        If e.ColumnIndex = dgtNovoNome.Index Then

            Dim novoNome As String

            If dgQuestionarios.Rows(e.RowIndex).Cells(dgtNovoNome.Index).Value IsNot Nothing Then
                novoNome = dgQuestionarios.Rows(e.RowIndex).Cells(dgtNovoNome.Index).Value.ToString
            Else
                novoNome = ""
            End If

            If _lNomesQuestionarios.Contains(novoNome) Then
                dgQuestionarios.Rows(e.RowIndex).Cells(dgtNovoNome.Index).Style.ForeColor = _CorAviso
                dgQuestionarios.Rows(e.RowIndex).Cells(dgtNovoNome.Index).ToolTipText = __QuestionarioExiste__
            Else
                dgQuestionarios.Rows(e.RowIndex).Cells(dgtNovoNome.Index).Style.ForeColor = dgQuestionarios.DefaultCellStyle.ForeColor
                dgQuestionarios.Rows(e.RowIndex).Cells(dgtNovoNome.Index).ToolTipText = ""
            End If

        End If

    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click

        Dim lQuestionarios As New List(Of Questionario)

        ' Names are rebuilt from the current list, which already holds questionnaires recovered by
        ' earlier saves in this session.
        RecarregaListaNomesQuestionarios()

        For Each row As DataGridViewRow In dgQuestionarios.Rows
            If CBool(row.Cells(dgtRecuperar.Index).Value.ToString()) Then
                Dim questionario As Questionario = row.Tag
                If questionario IsNot Nothing Then
                    ' The copy gets a fresh GUID so it does not share an ID with the source year's
                    ' questionnaire.
                    Dim qRecuperado As Questionario = questionario.DeepClone()
                    qRecuperado.ID = Guid.NewGuid.ToString()

                    Dim novoNome As String

                    If row.Cells(dgtNovoNome.Index).Value IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(row.Cells(dgtNovoNome.Index).Value.ToString) Then
                        novoNome = row.Cells(dgtNovoNome.Index).Value.ToString
                    Else
                        ' A blank new name falls back to a free name based on "Novo questionário".
                        novoNome = Utils.PropoeNovoNome("Novo questionário", _lNomesQuestionarios)
                    End If
                    ' A name already taken this year, or by a row above, gets the next free suffix.
                    novoNome = Utils.PropoeNovoNome(novoNome, _lNomesQuestionarios)

                    qRecuperado.Nome = novoNome
                    _lNomesQuestionarios.Add(novoNome)

                    lQuestionarios.Add(qRecuperado)

                End If

            End If

        Next

        If Not lQuestionarios.Any Then
            MyMsg.W("Não selecionou nenhum questionário a recuperar.", __W_SUBJECT__)
        Else
            ' The current list is extended in place and saved whole, and this same list is what
            ' the close callback receives.
            _lQuestionariosActuais.AddRange(lQuestionarios)
            sConfig.Save(_lQuestionariosActuais)
            _recuperouQuestionarios = True
            MyMsg.W("Questionários recuperados com sucesso.", __W_SUBJECT__)

            '' Refrescar questionários
            PreencheQuestionarios()
        End If

    End Sub

    ''' <summary>
    ''' The form is closed and disposed before the message is shown, used when there is nothing to
    ''' recover.
    ''' </summary>
    Private Sub FecharComMensagem(msg As String)

        Me.Close()
        Me.Dispose()

        MyMsg.W(msg, __W_SUBJECT__)

    End Sub

    Private Sub BtFechar_Click(sender As Object, e As EventArgs) Handles BtFechar.Click

        Me.Close()
        Me.Dispose()

        ' The callback runs only after at least one successful save and gets the full current-year
        ' list, not just the recovered ones.
        If _recuperouQuestionarios AndAlso _onClose IsNot Nothing Then
            _onClose(_lQuestionariosActuais)
        End If


    End Sub

    Private Sub RecarregaListaNomesQuestionarios()
        _lNomesQuestionarios = _lQuestionariosActuais.Select(Function(x) x.Nome).ToList()
    End Sub

End Class
