''' <summary>
''' The yes/no dialog of MyMsg. Its yes and no buttons raise their event and then close it; the
''' close button, shown only where _MostraBotaoFechar, closes it raising nothing.
''' </summary>
Public Class MyYesOrNoMessageBox

    Public Event BotaoSimClicked()
    Public Event BotaoNaoClicked()

    Public _ConteudoMensagem As String
    Public _TituloMensagem As String
    Public _MostraBotaoFechar As Boolean

    Private Sub MyYesOrNoMessageBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblMensagem.Text = _ConteudoMensagem
        lblTitulo.Text = _TituloMensagem
        Text = _TituloMensagem
        BtFechar.Visible = _MostraBotaoFechar
    End Sub

    Private Sub btnSim_Click(sender As Object, e As EventArgs) Handles btnSim.Click
        RaiseEvent BotaoSimClicked()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnNao_Click(sender As Object, e As EventArgs) Handles btnNao.Click
        RaiseEvent BotaoNaoClicked()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub BtFechar_Click(sender As Object, e As EventArgs) Handles BtFechar.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
