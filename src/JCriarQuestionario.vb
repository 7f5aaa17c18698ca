' Builds a new Questionario in a dialog. PopulateForm must be called first: it stores the existing
' questionnaires, proposes an unused name, and fills the combo box with an empty option plus one
' copy option per distinct name. On save, the selected option decides where the questions come
' from: the default config, deactivated, or a copy of the named questionnaire. The result gets a
' new GUID and is passed out through the Done event before the form closes.
Imports Caracterizacao.Config
Imports ServiceStack.Text
Imports System.Linq

Public Class JCriarQuestionario
    Inherits InovarMais.Core.Web.FormBase

#Region " INTERFACE GRAFICA "

    Event Done(ByVal q As Questionario)

#End Region

#Region " PROPRIEDADES "

    ''' <summary>
    ''' Set to False while FillCbxOpcoes rebuilds the combo list and back to True once it is done.
    ''' </summary>
    Private Property Populated As Boolean = False
    Private Property Questionarios As List(Of Questionario)

#End Region

#Region " CONSTANTES "

    Private Const QUESTIONARIOVAZIO As String = "Criar questionário vazio"
    ''' <summary>
    ''' btnGravar_Click strips this prefix by its length to recover the source questionnaire's name.
    ''' </summary>
    Private Const COPIADE As String = "Fazer copia de "

#End Region

#Region " FUNÇÕES AUXILIARES "

    Private Function GetNomeQuestionarios() As List(Of String)
        Return Me.Questionarios.Select(Function(x) x.Nome).Distinct.ToList
    End Function

#End Region

#Region " FUNÇÕES AUXILIARES GUI "

    Public Sub PopulateForm(ByVal questionarios As List(Of Questionario))
        Me.Cursor = Cursors.WaitCursor
        Me.Questionarios = questionarios
        ' ------------------------------
        Dim Nome As String
        Dim nQ As List(Of String)
        ' ------------------------------
        Nome = "Novo questionário"
        nQ = GetNomeQuestionarios()
        ' ------------------------------
        Nome = Utils.PropoeNovoNome(Nome, nQ)
        ' If the proposed name is still taken, the method returns before filling the name box or
        ' the combo.
        If nQ.Contains(Nome) Then Exit Sub
        ' ------------------------------
        Me.txtNome.Text = Nome
        FillCbxOpcoes()
        ' ------------------------------
        Me.txtNome.SelectAll()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FillCbxOpcoes()
        Me.Populated = False
        Me.cbxQuestionarios.Items.Clear()
        Me.cbxQuestionarios.Items.Add(QUESTIONARIOVAZIO)
        For Each NQ In GetNomeQuestionarios()
            Me.cbxQuestionarios.Items.Add(COPIADE & NQ)
        Next
        ' The empty questionnaire is the default choice.
        Me.cbxQuestionarios.SelectedItem = QUESTIONARIOVAZIO
        Me.Populated = True
    End Sub

#End Region

#Region " CONTROLOS GUI "

    Private Sub BtFechar_Click(sender As Object, e As EventArgs) Handles BtFechar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim L As Integer = COPIADE.Length
        Dim S As String = Me.cbxQuestionarios.SelectedItem.ToString
        '---------------------------------------------------------
        Dim NQ As New Questionario
        ' --------------------------------------------------------------
        NQ.Nome = Me.txtNome.Text
        '---------------------------------------------------------
        If S = QUESTIONARIOVAZIO Then
            ' Keeps only the default questions the user cannot fill in, and the loop below marks
            ' each one inactive.
            NQ.Perguntas = DefaultConfig.DefaultConfigIncial.Where(Function(x) x.PodeSerPreenchidoPeloUtilizador = False).ToList
            For Each P In NQ.Perguntas
                P.Ativo = False
            Next
        Else
            ' For "Fazer copia de Q1", L is 15, so Remove(0, 15) leaves "Q1".
            Dim NomeQ As String = S.Remove(0, L).Trim
            ' The JSON round trip makes a separate list of questions, and with duplicate names the
            ' first match is used.
            NQ.Perguntas = Me.Questionarios.FirstOrDefault(Function(x) x.Nome = NomeQ).Perguntas.ToJson.FromJson(Of List(Of Pergunta))
        End If
        NQ.ID = Guid.NewGuid.ToString
        '---------------------------------------------------------
        RaiseEvent Done(NQ)
        '---------------------------------------------------------
        Me.Close()
        Me.Dispose()
    End Sub

#End Region

End Class
