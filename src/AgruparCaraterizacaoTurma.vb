' Builds a vertical stack of row controls from a list of lines sorted by Ordem, keeping only rows
' that produce content and growing this control's height to fit them.
Imports Caracterizacao
Imports Caracterizacao.ViewLogic
Imports Gizmox.WebGUI.Forms
Public Class AgruparCaraterizacaoTurma
    Private altura As Integer = 0

    Sub Populate(l As List(Of DataViewLine), categoria As String)
        For Each item In l.OrderBy(Function(x) x.Ordem)
            Dim nl As New LinhaCaraterizacaoTurma With {.Dock = DockStyle.Top}
            nl.PopulateForm(item)
            If nl.Camadas > 0 Then nl.UpdateHeigth()
            If nl.pnlWrap.Controls.Count > 0 Then
                Me.Controls.Add(nl)
                ' With top docking, bringing each new row to the front places it below the rows
                ' already added, so the sorted order reads top to bottom.
                nl.BringToFront()
                nl.Update()
                Me.Height += nl.ClientSize.Height
            End If
        Next
        altura = Me.Height
    End Sub

End Class
