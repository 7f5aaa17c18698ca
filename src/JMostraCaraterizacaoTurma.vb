' Thin wrapper that forwards population and panel decoration to the embedded
' MostrarCaraterizacaoTurma1 control, so callers do not need to reach into it.
Imports Caracterizacao
Imports Gizmox.WebGUI.Forms

Public Class JMostraCaraterizacaoTurma


    Public Property Processos As Dictionary(Of Integer, String)

    Public Property Turma As Integer


    ''' <summary>
    ''' This overload defaults mostraManual to True; use the four-argument overload to turn it off.
    ''' </summary>
    Public Sub Populate(lProcessos As Dictionary(Of Integer, String), turmaAtual As TurmaHelper, helper As AppHelper)
        Populate(lProcessos, turmaAtual, helper, True)
    End Sub

    Public Sub Populate(lProcessos As Dictionary(Of Integer, String), turmaAtual As TurmaHelper, helper As AppHelper, mostraManual As Boolean)
        Me.MostrarCaraterizacaoTurma1.PopulateForm(lProcessos, turmaAtual, helper, mostraManual)
    End Sub

    Public Sub DecorateAndAddControl(ctr As Control, titulo As String, colapsar As Boolean)
        Me.MostrarCaraterizacaoTurma1.DecorateAndAddControl(ctr, titulo, colapsar)
    End Sub

End Class
