' Builds one row from a DataViewLine, adding main items to a wrapping panel and extra items to a
' side panel. It keeps an estimated running width, and when that width plus the side items'
' reserved width reaches the usable width, the row and the wrap panel grow by one ALTURA, the sum
' restarts and Camadas counts the extra layer.
Imports Caracterizacao.ViewLogic

Public Class LinhaCaraterizacaoTurma
    Inherits InovarMais.Core.Web.UserControlBase

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Const ALTURA = 34
    Private Const DEFAULT_PANELWITH As Integer = 850
    Private Const DEFAULT_CONTROL_WITH As Integer = 40
    Private SomaLarguras As Integer = 0
    Public Property Camadas As Integer = 1
    Public Property TamanhoLegenda As Integer
    Public Property OutrosItem As Integer


    Public Sub PopulateForm(l As DataViewLine)
        Me.lblLegenda.Text = l.Legenda & "  "

        For Each item As Tuple(Of String, Integer) In l.Items
            Me.pnlWrap.Controls.Add(CriaIndicadorControl(item.Item1, item.Item2, l.OtherItems.Count))
        Next

        ' Each side item reserves ALTURA pixels, so two other items give 68.
        OutrosItem = l.OtherItems.Count * ALTURA

        For Each item As Tuple(Of String, String) In l.OtherItems
            Me.pnlMetodos.Controls.Add(CriaIndicadorControlMetodos(item.Item1, item.Item2, 0))
        Next

    End Sub

    Private Function CriaIndicadorControl(texto As String, valor As String, numberOtherFields As Integer) As IndicadorControl

        Dim ctrl As New IndicadorControl

        Dim larguraUtil = DEFAULT_PANELWITH

        ' The side panel is 40 wide for one other item, 80 for two, and 0 for none or three or
        ' more.
        Dim larguraLateral = 0
        If (numberOtherFields = 1) Then larguraLateral = DEFAULT_CONTROL_WITH
        If (numberOtherFields = 2) Then larguraLateral = 80


        larguraUtil = larguraUtil - larguraLateral
        Me.pnlMetodos.Width = larguraLateral


        ctrl.Texto = texto
        ctrl.Valor = valor

        ctrl.Update()

        ' A 5-character caption estimates 70, which is raised to 89, while 12 characters give 140.
        Dim larguraEstimada = texto.Length * 10 + 20
        Dim largura = If(larguraEstimada < 89, 89, larguraEstimada)

        SomaLarguras += largura


        If (SomaLarguras + Me.OutrosItem >= larguraUtil) Then
            Me.pnlWrap.Height = pnlWrap.Height + LinhaCaraterizacaoTurma.ALTURA
            Me.Height = Me.Height + LinhaCaraterizacaoTurma.ALTURA
            ' The running sum restarts at zero, so the item that caused the wrap is not counted
            ' toward the new layer.
            SomaLarguras = 0
            Camadas += 1
        End If

        Return ctrl

    End Function

    Private Function CriaIndicadorControlMetodos(texto As String, valor As String, numberOtherFields As Integer) As IndicadorControl

        Dim ctrl As New IndicadorControl

        ctrl.Texto = texto
        ctrl.Valor = valor
        ctrl.AutoSize = False
        ctrl.Width = LinhaCaraterizacaoTurma.ALTURA

        Return ctrl

    End Function

    Public Sub HideLegend()
        Me.lblLegenda.Visible = False
    End Sub

    Public Sub UpdateHeigth()
        Me.Height = Me.Height + 20
    End Sub

End Class
