''' <summary>
''' Static helpers that open modal message boxes: W shows a one-button warning in MyOwnMessageBox,
''' and YN shows a yes/no prompt in MyYesOrNoMessageBox. Each shorter overload fills in defaults
''' (subject "AVISO", size 320 by 205, close button hidden unless given) and forwards to the full
''' overload of its family. The full overload builds the form, sets its text and size, wires the
''' optional callbacks to the form's events and calls ShowDialog. The message may be plain text, a
''' list of strings, or a MyWarnings value whose Description attribute supplies the text. The
''' Action(Of Object) family of YN keeps its callbacks and their arguments in shared fields, so each
''' call replaces those of the previous one.
''' </summary>
Class MyMsg
    ''' <summary>
    ''' Mensagens da GUI
    ''' </summary>
    Friend Enum MyWarnings
        ''' <summary>
        ''' The Description attributes are the displayed text, read through GetDescription by the W
        ''' and YN overloads that take a MyWarnings value, so editing an attribute changes what
        ''' users see.
        ''' </summary>
        <System.ComponentModel.Description("Não selecionou a turma.")>
        NaoSelecionouATurma
        <System.ComponentModel.Description("Não selecionou o(a) aluno(a).")>
        NaoSelecionouOAluno
        <System.ComponentModel.Description("Não existem registos para imprimir.")>
        NaoExistemRegistosParaImprimir
        <System.ComponentModel.Description("Dados gravados com sucesso.")>
        DadosGravadosComSucesso
        ''' <summary>
        ''' Only entry with a {0} placeholder, meant for the ParamArray overload of W: passing "12"
        ''' shows "Foram importados 12 registo(s) com sucesso."
        ''' </summary>
        <System.ComponentModel.Description("Foram importados {0} registo(s) com sucesso.")>
        ForamImportadosXRegistosComSucesso
        <System.ComponentModel.Description("Ainda não existe informação sobre o estágio deste(a) aluno(a).")>
        FaltaDeInformacaoSobreEstagioDoAluno
        <System.ComponentModel.Description("Aplicar alterações em todas as turmas do mesmo nível?")>
        AplicarAlteracoesTurmasMesmoNivel
        <System.ComponentModel.Description("Não selecionou o(a) docente.")>
        NaoSelecionouODocente
        <System.ComponentModel.Description("Não selecionou a empresa.")>
        NaoSelecionouAEmpresa
        <System.ComponentModel.Description("Não selecionou a disciplina.")>
        NaoSelecionouADisciplina
    End Enum

    ''' <summary>
    ''' Default form size in pixels, used by every overload that takes no width and height.
    ''' </summary>
    Private Const W_WIDTH As Integer = 320
    Private Const W_HEIGHT As Integer = 205

#Region " Warning "
    Friend Shared Sub W(body As String, subject As String)
        W(body, subject, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub W(body As String, closed As System.Action)
        W(body, "AVISO", closed, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub W(body As String)
        W(body, "AVISO", Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub W(body As String, width As Integer, height As Integer)
        W(body, "AVISO", Nothing, width, height)
    End Sub

    ''' <summary>
    ''' The description is shown as it stands, without String.Format, so a placeholder such as {0}
    ''' would appear literally.
    ''' </summary>
    Friend Shared Sub W(body As MyWarnings)
        W(InovarMais.Core.Extensions.Enums.GetDescription(body), "AVISO", Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    ''' <summary>
    ''' String.Format fills the placeholders in order from args; fewer args than placeholders makes
    ''' String.Format throw a FormatException before any form opens.
    ''' </summary>
    Friend Shared Sub W(body As MyWarnings, ParamArray args As String())
        W(String.Format(InovarMais.Core.Extensions.Enums.GetDescription(body), args), "AVISO", Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    ''' <summary>
    ''' Joins the lines with the separator, a new line by default: {"a", "b"} shows "a" and "b" on
    ''' two lines, and an empty sequence gives an empty message.
    ''' </summary>
    Friend Shared Sub W(body As Generic.IEnumerable(Of String), Optional separator As String = vbNewLine)
        W(String.Join(separator, body), "AVISO", Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub W(body As String, subject As String, closed As System.Action)
        W(body, subject, closed, W_WIDTH, W_HEIGHT)
    End Sub

    ''' <summary>
    ''' Target of every W overload; the closed callback is hooked to FormClosed, so it runs after
    ''' the form has closed rather than when a particular button is pressed.
    ''' </summary>
    Friend Shared Sub W(body As String, subject As String, closed As System.Action, width As Integer, height As Integer)
        Dim ymb As New MyOwnMessageBox
        ymb.SetMessage(body)
        ymb.SetTitle(subject)
        ymb.Height = height
        ymb.Width = width

        ' With no callback no handler is attached, so closing the form triggers nothing further.
        If Not closed Is Nothing Then
            AddHandler ymb.FormClosed, Sub(s, e)
                                           closed.Invoke()
                                       End Sub
        End If

        ymb.ShowDialog()
    End Sub
#End Region

#Region " Y/N "
    ''' <summary>
    ''' Most YN overloads fix showCloseButton to False and the subject to "AVISO"; only the
    ''' overloads that take those parameters pass them through.
    ''' </summary>
    Friend Shared Sub YN(body As String, showCloseButton As Boolean, yes As System.Action, no As System.Action)
        YN(body, "AVISO", showCloseButton, yes, no, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As System.Action)
        YN(body, subject, showCloseButton, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, showCloseButton As Boolean, yes As System.Action)
        YN(body, "AVISO", showCloseButton, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, subject As String, yes As System.Action)
        YN(body, subject, False, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, subject As String, yes As System.Action, no As System.Action)
        YN(body, subject, False, yes, no, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, subject As String, yes As System.Action, no As System.Action, width As Integer, height As Integer)
        YN(body, subject, False, yes, no, width, height)
    End Sub

    Friend Shared Sub YN(body As String, yes As System.Action, no As System.Action)
        YN(body, "AVISO", False, yes, no, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, yes As System.Action)
        YN(body, "AVISO", False, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, yes As System.Action, width As Integer, height As Integer)
        YN(body, "AVISO", False, yes, Nothing, width, height)
    End Sub

    Friend Shared Sub YN(body As MyWarnings, yes As System.Action)
        YN(InovarMais.Core.Extensions.Enums.GetDescription(body), "AVISO", False, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As System.Action, no As System.Action)
        YN(body, subject, showCloseButton, yes, no, W_WIDTH, W_HEIGHT)
    End Sub

    ''' <summary>
    ''' Target of the Action-based YN overloads. Each non-null callback is attached directly to its
    ''' button event, so a Nothing yes or no leaves that button with no handler, and no shared state
    ''' is touched.
    ''' </summary>
    Friend Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As System.Action, no As System.Action, width As Integer, height As Integer)
        Dim ymb As New MyYesOrNoMessageBox
        ymb._ConteudoMensagem = body
        ymb._TituloMensagem = subject
        ymb._MostraBotaoFechar = showCloseButton
        ymb.Width = width
        ymb.Height = height

        If Not yes Is Nothing Then
            AddHandler ymb.BotaoSimClicked, AddressOf yes.Invoke
        End If

        If Not no Is Nothing Then
            AddHandler ymb.BotaoNaoClicked, AddressOf no.Invoke
        End If

        ymb.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shared slots for the Action(Of Object) overloads: they hold the callbacks and arguments of
    ''' the latest call and are read only when a button is clicked, through InvokeYesMethod and
    ''' InvokeNoMethod.
    ''' </summary>
    Private Shared _yes As System.Action(Of Object)
    Private Shared _no As System.Action(Of Object)

    Private Shared _yes_param As Object
    Private Shared _no_param As Object

    Friend Shared Sub YN(body As String, showCloseButton As Boolean, yes As System.Action(Of Object), yes_param As Object, no As System.Action(Of Object), no_param As Object)
        YN(body, "AVISO", showCloseButton, yes, yes_param, no, no_param, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As System.Action(Of Object), yes_param As Object)
        YN(body, subject, showCloseButton, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, showCloseButton As Boolean, yes As System.Action(Of Object), yes_param As Object)
        YN(body, "AVISO", showCloseButton, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, subject As String, yes As System.Action(Of Object), yes_param As Object)
        YN(body, subject, False, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, yes As System.Action(Of Object), yes_param As Object, no As System.Action(Of Object), no_param As Object)
        YN(body, "AVISO", False, yes, yes_param, no, no_param, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, yes As System.Action(Of Object), yes_param As Object, no As System.Action(Of Object))
        YN(body, "AVISO", False, yes, yes_param, no, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, yes As System.Action(Of Object), yes_param As Object)
        YN(body, "AVISO", False, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Shared Sub YN(body As String, yes As System.Action(Of Object), yes_param As Object, width As Integer, height As Integer)
        YN(body, "AVISO", False, yes, yes_param, Nothing, Nothing, width, height)
    End Sub

    ''' <summary>
    ''' The fields are set before the form opens so the handlers find them at click time; the
    ''' argument travels with its callback, e.g. yes with yes_param 5 runs yes(5) when Sim is
    ''' clicked.
    ''' </summary>
    Friend Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As System.Action(Of Object), yes_param As Object, no As System.Action(Of Object), no_param As Object, width As Integer, height As Integer)
        _yes = yes
        _no = no
        _yes_param = yes_param
        _no_param = no_param

        Dim ymb As New MyYesOrNoMessageBox
        ymb._ConteudoMensagem = body
        ymb._TituloMensagem = subject
        ymb._MostraBotaoFechar = showCloseButton
        ymb.Width = width
        ymb.Height = height

        If Not yes Is Nothing Then
            AddHandler ymb.BotaoSimClicked, AddressOf InvokeYesMethod
        End If

        ' InvokeNoMethod is attached only when no is given, since it calls _no without checking
        ' for Nothing.
        If Not no Is Nothing Then
            AddHandler ymb.BotaoNaoClicked, AddressOf InvokeNoMethod
        End If

        ymb.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads the shared fields at click time, so it uses whatever the most recent call of the full
    ''' overload stored.
    ''' </summary>
    Private Shared Sub InvokeYesMethod()
        _yes.Invoke(_yes_param)
    End Sub

    Private Shared Sub InvokeNoMethod()
        _no.Invoke(_no_param)
    End Sub
#End Region
End Class
