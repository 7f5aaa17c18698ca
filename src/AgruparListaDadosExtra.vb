Imports Caracterizacao.Config
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web

Public Class AgruparListaDadosExtra
    Inherits UserControlBase

    Public Property LabelMaxSize As Integer = 0

    Dim altura As Integer = 0
    Dim lista As List(Of LinhaDadosExtra)
    Dim categoria As String
    Dim Ajuste = 1

    Sub New()

        ' Adicionar qualquer inicialização após a chamada InitializeComponent().
        InitializeComponent()

    End Sub

    Public Sub Populate(l As List(Of LinhaDadosExtra), categoria As String)

        lista = l
        Me.categoria = categoria

        ' Only active, editable lines get a row, and rows whose wrap panel stays empty are skipped
        ' and not measured.
        For Each ldx As LinhaDadosExtra In l.Where(Function(x) x.Ativo AndAlso x.ToEdit)
            Dim ctr As New LinhaDadosExtraCtr() With {.Dock = DockStyle.Top}
            ctr.PopulateForm(ldx)

            If ctr.pnlWrap.Controls.Count > 0 Then
                Controls.Add(ctr)
                ' The height is only ever added to, so calling Populate again stacks more rows
                ' onto the existing ones.
                Me.Height += ctr.ClientSize.Height + Ajuste
                ctr.BringToFront()
                ' LabelMaxSize counts the characters of the longest shown legend, for use with
                ' SetLabelsSize.
                If LabelMaxSize < ldx.Legenda.Length Then
                    LabelMaxSize = ldx.Legenda.Length

                End If

            End If
        Next
    End Sub


    Public Function GetLinhaDados() As Tuple(Of String, List(Of LinhaDadosExtra))
        Dim ldxList As New List(Of LinhaDadosExtra)
        ' Populate brings each new row to the front, so Controls holds the rows in reverse.
        For Each ctr As Control In Controls.Reverse()
            Dim c = TryCast(ctr, LinhaDadosExtraCtr)
            If c Is Nothing Then Continue For
            ldxList.Add(c.GetLinhaDados())
        Next
        ' Replaces the stored list with only the rows on screen, in the order they show, so lines
        ' skipped by Populate are dropped.
        lista = ldxList
        Return Tuple.Create(categoria, lista)
    End Function

    Public Sub SetLabelsSize(size As Integer)
        For Each ctr As Control In Controls
            Dim c = TryCast(ctr, LinhaDadosExtraCtr)
            If c Is Nothing Then Continue For
            ' Five pixels per character, so a size of 20 gives a 100-pixel label.
            c.lblLegenda.Width = size * 5
        Next
    End Sub


End Class
