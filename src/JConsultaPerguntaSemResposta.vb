' Lists each dictionary key sorted with its string count in one grid, keeping the key's strings on
' the row so a click can show them in the second grid.
Imports System

Public Class JConsultaPerguntaSemResposta

    Public Sub PopulateForm(l As Dictionary(Of String, List(Of String)))

        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor


        For Each kv In From x In l Order By x.Key
            DGAlunos.Rows.Add({kv.Key, kv.Value.Count})
            ' The click handler reads this tag to fill the second grid.
            DGAlunos.LastRow.Tag = kv.Value
        Next

        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default

    End Sub

    Private Sub BtFechar_Click(sender As Object, e As EventArgs) Handles BtFechar.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub DGAlunos_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGAlunos.CellClick
        Dim l As List(Of String) = TryCast(DGAlunos.CurrentRow.Tag, List(Of String))
        ' Rows without a string-list tag leave the second grid unchanged.
        If l Is Nothing Then Exit Sub
        ' Clearing first stops strings from the previously clicked row from piling up.
        DGPerguntas.Rows.Clear()
        For Each s As String In l
            DGPerguntas.Rows.Add({s})
        Next
    End Sub
End Class
