' Renames a Questionario: PopulateForm must run first to keep it and show its name, then saving
' copies the edited text into Nome and raises Updatee before closing.
Imports Gizmox.WebGUI.Common
Imports Caracterizacao.Config
Public Class JMudarNomeQuestionario

    Public Event Updatee(ByVal q As Questionario)
    Private Property Populated As Boolean = False

    Private Property Questionario As Questionario

    Public Sub PopulateForm(questionario As Questionario)
        Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor

        Me.Questionario = questionario

        txtNome.Text = Me.Questionario.Nome ' Nome do questionario
        ' Selecting all the text lets the user type over the old name at once.
        txtNome.SelectAll()

        Cursor = Gizmox.WebGUI.Forms.Cursors.Default
    End Sub

    Private Sub BtFechar_Click(sender As Object, e As EventArgs) Handles BtFechar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Me.Questionario.Nome = txtNome.Text

        ' The text is not checked, so an empty name is passed on too.
        RaiseEvent Updatee(Me.Questionario)

        Me.Close()
        Me.Dispose()

    End Sub
End Class
