' Builds and reads back the input controls for one extra data line. PopulateForm keeps the line in
' linha, shows its caption and fills pnlWrap with check boxes, radio buttons or one text box,
' chosen from the answer options and answer type. GetLinhaDados later walks those same controls
' and writes the answer back into linha.Resposta, so PopulateForm must run first. Check-box
' answers are kept as a JSON list of the checked texts, and other answers as plain text.
Imports Caracterizacao.Config
Imports Caracterizacao.Helpers
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core
Imports ServiceStack.Text

Public Class LinhaDadosExtraCtr
    Public Const ALTURAPORLINHA As Integer = 60
    Public Property linha As LinhaDadosExtra
    Public Property NumeroDeLinhas As Integer

    Public Sub PopulateForm(l As LinhaDadosExtra)
        linha = l

        lblLegenda.Text = l.Legenda
        pnlWrap.Controls.Clear()

        If linha.OpcoesRespostas.Count > 0 And linha.TipoResposta = TiposResposta.MultiEscolhaIndividual Then

            ' Options are laid out three per row, so seven options give Ceiling(2.33) = 3 rows and
            ' a height of 3 * 60 = 180.
            NumeroDeLinhas = Math.Ceiling(l.OpcoesRespostas.Count / 3)

            For Each op In l.OpcoesRespostas
                ' Resposta holds a JSON list of checked texts, and a parse that yields Nothing
                ' becomes an empty list, which leaves every box unchecked.
                Dim LsRes = l.Resposta.FromJson(Of List(Of String))()
                If LsRes Is Nothing Then
                    LsRes = New List(Of String)()
                End If

                Dim c = New CheckBox()
                c.Margin = New Padding(4, 2, 0, 0)
                c.Dock = DockStyle.Fill
                c.AutoSizeMode = AutoSizeMode.GrowOnly
                c.TextAlign = Drawing.ContentAlignment.MiddleLeft
                c.CheckAlign = Drawing.ContentAlignment.MiddleLeft
                c.Text = op
                ' A box is checked only when its exact text appears in the saved list.
                c.Checked = LsRes.Contains(op)
                c.Height = ALTURAPORLINHA
                c.Width = 120

                pnlWrap.Controls.Add(c)

            Next

            Me.Height = (NumeroDeLinhas * ALTURAPORLINHA)

        ElseIf linha.OpcoesRespostas.Count > 0 Then

            NumeroDeLinhas = Math.Ceiling(l.OpcoesRespostas.Count / 3)

            For Each op In l.OpcoesRespostas

                Dim r = New RadioButton()
                r.Margin = New Padding(4, 2, 0, 0)
                r.Dock = DockStyle.Fill
                r.AutoSizeMode = AutoSizeMode.GrowOnly
                r.TextAlign = Drawing.ContentAlignment.MiddleLeft
                r.CheckAlign = Drawing.ContentAlignment.MiddleLeft
                r.Text = op
                ' A radio button is checked only when the saved answer equals its text exactly.
                r.Checked = (l.Resposta = op)
                r.Height = ALTURAPORLINHA
                r.Width = 120

                pnlWrap.Controls.Add(r)

            Next

            Me.Height = (NumeroDeLinhas * ALTURAPORLINHA)
        Else

            Dim t = New TextBox() With {
                .Text = l.Resposta,
                .Width = ALTURAPORLINHA,
                .Margin = New Padding(4, 3, 0, 0),
                .Dock = DockStyle.Fill
            }
            ' Only the positive-decimal type gets a validator, and every other type accepts any
            ' text.
            If linha.TipoResposta = TiposResposta.NumerosDecimaisPositivos Then
                t.Validator = Utils.PositiveDecimalVazio()
            End If
            pnlWrap.Controls.Add(t)

        End If

    End Sub

    Public Function GetLinhaDados() As LinhaDadosExtra

        If linha.OpcoesRespostas.Count > 0 AndAlso linha.TipoResposta = TiposResposta.SimplesEscolha Then

            For Each ctr In pnlWrap.Controls
                Dim rdObt = TryCast(ctr, RadioButton)
                If rdObt Is Nothing Then
                    Continue For
                End If

                ' The first checked radio button wins, and if none is checked Resposta keeps its
                ' previous value.
                If rdObt.Checked Then
                    linha.Resposta = rdObt.Text
                    Exit For
                End If
            Next
        ElseIf linha.OpcoesRespostas.Count > 0 AndAlso linha.TipoResposta = TiposResposta.MultiEscolhaIndividual Then

            Dim VetRes As New List(Of String)

            For Each ctr In pnlWrap.Controls
                Dim cbObt = TryCast(ctr, CheckBox)
                If cbObt Is Nothing Then
                    Continue For
                End If

                If cbObt.Checked Then
                    VetRes.Add(cbObt.Text)
                End If
            Next

            ' An empty selection is stored as an empty string, not as an empty JSON list.
            If VetRes.Count > 0 Then
                linha.Resposta = VetRes.ToJson()
            Else
                linha.Resposta = ""
            End If

        Else

            ' Only the first text box in the panel is read.
            For Each ctr In pnlWrap.Controls
                Dim tbObt = TryCast(ctr, TextBox)
                If tbObt Is Nothing Then
                    Continue For
                End If
                linha.Resposta = tbObt.Text
                Exit For
            Next

        End If

        ' This is the same instance PopulateForm stored, now changed in place.
        Return linha

    End Function

End Class
