''' <summary>
''' The warning dialog of MyMsg: a title, a message and an OK button that closes it.
''' </summary>
Public Class MyOwnMessageBox

    Public Sub SetMessage(message As String)
        lblMensagem.Text = message
    End Sub

    Public Sub SetTitle(title As String)
        lblTitulo.Text = title
        Text = title
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
