' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms.ListView): a list whose rows hold text or controls,
' each item may show a panel under its row. Windows Forms' ListView can't hold controls, so this one
' lays its rows out itself.
Namespace Gizmox.WebGUI.Forms

    Public Class ColumnHeader
        Inherits ComponentModel.Component

        Public Property Text As String = ""
        Public Property Width As Integer = 60
        Public Property Type As ListViewColumnType
    End Class

    Public Class ColumnHeaderCollection
        Inherits List(Of ColumnHeader)
    End Class

    Public Class ListViewItem
        Inherits ComponentModel.Component

        Friend Owner As ListView

        Public Event DragDrop As DragEventHandler

        Public Sub New()
            Me.New("")
        End Sub

        Public Sub New(text As String)
            SubItems = New ListViewSubItemCollection()
            SubItems.Add(text)
        End Sub

        Public ReadOnly Property SubItems As ListViewSubItemCollection
        Public Property Tag As Object
        Public Property ContextMenu As ContextMenu
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property ForeColor As Color = Color.Black
        Public Property UseItemStyleForSubItems As Boolean = True
        Public Property AllowDrag As Boolean
        Public Property AllowDrop As Boolean
        Public Property DragTargets As ComponentModel.Component() = {}

        Public Property Text As String
            Get
                Return SubItems(0).Text
            End Get
            Set(value As String)
                SubItems(0).Text = value
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Items.IndexOf(Me))
            End Get
        End Property

        Public Sub Update()
            If Owner IsNot Nothing Then Owner.Update()
        End Sub

        Public Class ListViewSubItem
            Public Property Text As String
            Public Property ForeColor As Color
        End Class

        Public Class ListViewSubControlItem
            Inherits ListViewSubItem

            Public Property Control As Control
        End Class

        Public Class ListViewSubItemCollection
            Inherits List(Of ListViewSubItem)

            Public Overloads Function Add(text As String) As ListViewSubItem
                Dim s As New ListViewSubItem With {.Text = text}
                MyBase.Add(s)
                Return s
            End Function

            Public Overloads Function Add(control As Control) As ListViewSubControlItem
                Dim s As New ListViewSubControlItem With {.Control = control, .Text = ""}
                MyBase.Add(s)
                Return s
            End Function
        End Class
    End Class

    Public Class ListViewPanelItem
        Inherits ListViewItem

        Public Sub New(panel As Control, text As String)
            MyBase.New(text)
            Me.Panel = panel
        End Sub

        Public ReadOnly Property Panel As Control
    End Class

    Public Class ListViewItemCollection
        Implements IEnumerable(Of ListViewItem)

        Private ReadOnly _owner As ListView
        Private ReadOnly _items As New List(Of ListViewItem)

        Friend Sub New(owner As ListView)
            _owner = owner
        End Sub

        Public Function Add(panel As Control, text As String) As ListViewItem
            Return Add(New ListViewPanelItem(panel, text))
        End Function

        Public Function Add(item As ListViewItem) As ListViewItem
            Insert(_items.Count, item)
            Return item
        End Function

        Friend Sub Insert(index As Integer, item As ListViewItem)
            item.Owner = _owner
            _items.Insert(index, item)
            _owner.Update()
        End Sub

        Public Sub Remove(item As ListViewItem)
            _items.Remove(item)
            If _owner.SelectedItem Is item Then _owner.SelectedItem = Nothing
            _owner.Update()
        End Sub

        Public Sub Clear()
            _items.Clear()
            _owner.SelectedItem = Nothing
            _owner.Update()
        End Sub

        Public Function IndexOf(item As ListViewItem) As Integer
            Return _items.IndexOf(item)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ListViewItem
            Get
                Return _items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ListViewItem) Implements IEnumerable(Of ListViewItem).GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ListView
        Inherits Control

        Private Const ROW_HEIGHT As Integer = 24
        Private _updating As Integer
        Private _selected As ListViewItem
        Private _dragSource As ListViewItem
        Private ReadOnly _rows As New Dictionary(Of ListViewItem, WF.Panel)

        Public Shadows Event DragDrop As DragEventHandler

        Public Sub New()
            Items = New ListViewItemCollection(Me)
            AutoScroll = True
            BackColor = Color.White
        End Sub

        Public ReadOnly Property Columns As New ColumnHeaderCollection
        Public ReadOnly Property Items As ListViewItemCollection
        Public Property FullRowSelect As Boolean
        Public Property HeaderStyle As ColumnHeaderStyle
        Public Property SelectOnRightClick As Boolean
        Public Property DataMember As String

        Public Property SelectedItem As ListViewItem
            Get
                Return _selected
            End Get
            Set(value As ListViewItem)
                If _selected IsNot Nothing AndAlso _rows.ContainsKey(_selected) Then _rows(_selected).BackColor = RowColor(_selected)
                _selected = value
                If value IsNot Nothing AndAlso _rows.ContainsKey(value) Then _rows(value).BackColor = Color.LightSteelBlue
            End Set
        End Property

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            _updating = Math.Max(0, _updating - 1)
            Update()
        End Sub

        Public Sub MoveItem(fromIndex As Integer, toIndex As Integer)
            Dim item = Items(fromIndex)
            BeginUpdate()
            Items.Remove(item)
            Items.Insert(toIndex, item)
            EndUpdate()
        End Sub

        ''' <summary>Drops the dragged item on another: raises DragDrop when target is one of its DragTargets.</summary>
        Public Sub DropItemOn(source As ListViewItem, target As ListViewItem)
            If source Is Nothing OrElse target Is Nothing OrElse source Is target OrElse Not source.AllowDrag Then Return
            If Not source.DragTargets.Contains(target) Then Return
            RaiseEvent DragDrop(Me, New DragDropEventArgs(source, target))
        End Sub

        ''' <summary>Lays the rows out again: the header, each item's row and its panel while that is visible.</summary>
        Public Shadows Sub Update()
            If _updating > 0 Then Return
            SuspendLayout()
            For Each old In NativeControls.Cast(Of WF.Control)().ToList()
                NativeControls.Remove(old)
                If TypeOf old Is Control Then Continue For
                For Each child In old.Controls.OfType(Of Control)().ToList()
                    old.Controls.Remove(child)
                Next
                old.Dispose()
            Next
            _rows.Clear()

            Dim width = Math.Max(Columns.Sum(Function(c) c.Width), 1)
            ' HeaderStyle is never read, so this grey header row is always drawn, even with
            ' ColumnHeaderStyle.None; the framework's list, like Windows Forms, shows no header
            ' row in that case.
            Dim header As New WF.Panel With {.Location = New Point(0, 0), .Size = New Size(width, ROW_HEIGHT), .BackColor = Color.Gainsboro}
            Dim x = 0
            For Each col In Columns
                header.Controls.Add(New WF.Label With {.Text = col.Text, .Location = New Point(x, 0), .Size = New Size(col.Width, ROW_HEIGHT), .TextAlign = ContentAlignment.MiddleLeft})
                x += col.Width
            Next
            NativeControls.Add(header)

            Dim y = ROW_HEIGHT
            For Each item In Items
                Dim row As New WF.Panel With {.Location = New Point(0, y), .Size = New Size(width, ROW_HEIGHT), .BackColor = RowColor(item)}
                If item.Font IsNot Nothing Then row.Font = item.Font
                HookRow(row, item)
                x = 0
                For i = 0 To Math.Min(Columns.Count, item.SubItems.Count) - 1
                    Dim w = Columns(i).Width
                    Dim subItem = item.SubItems(i)
                    Dim ctl = TryCast(subItem, ListViewItem.ListViewSubControlItem)
                    If ctl IsNot Nothing AndAlso ctl.Control IsNot Nothing Then
                        ctl.Control.Location = New Point(x + 2, 1)
                        ctl.Control.Size = New Size(w - 4, ROW_HEIGHT - 2)
                        row.Controls.Add(ctl.Control)
                    Else
                        Dim fore = If(Not item.UseItemStyleForSubItems AndAlso subItem.ForeColor <> Color.Empty, subItem.ForeColor, item.ForeColor)
                        Dim cell As New WF.Label With {.Text = subItem.Text, .ForeColor = fore, .AutoEllipsis = True,
                            .Location = New Point(x, 0), .Size = New Size(w, ROW_HEIGHT), .TextAlign = ContentAlignment.MiddleLeft}
                        If Columns(i).Type = ListViewColumnType.Icon Then
                            cell.Image = New Common.Resources.IconResourceHandle(subItem.Text).ToImage()
                            cell.Text = ""
                        End If
                        HookRow(cell, item)
                        row.Controls.Add(cell)
                    End If
                    x += w
                Next
                NativeControls.Add(row)
                _rows(item) = row
                y += ROW_HEIGHT

                Dim panelItem = TryCast(item, ListViewPanelItem)
                If panelItem IsNot Nothing AndAlso panelItem.Panel IsNot Nothing AndAlso panelItem.Panel.Visible Then
                    panelItem.Panel.Location = New Point(0, y)
                    panelItem.Panel.Width = Math.Max(width, ClientSize.Width - 20)
                    NativeControls.Add(panelItem.Panel)
                    y += panelItem.Panel.Height
                End If
            Next
            ResumeLayout()
        End Sub

        Private Function RowColor(item As ListViewItem) As Color
            If item Is _selected Then Return Color.LightSteelBlue
            Return If(item.BackColor = Color.Empty, Color.White, item.BackColor)
        End Function

        Private Sub HookRow(part As WF.Control, item As ListViewItem)
            AddHandler part.MouseDown,
                Sub(s, e)
                    ' Any mouse button selects the item here, right clicks included, because
                    ' SelectOnRightClick is never read; in the framework that property decides
                    ' whether a right click selects the row.
                    SelectedItem = item
                    If e.Button = WF.MouseButtons.Left AndAlso item.AllowDrag Then _dragSource = item
                    If e.Button = WF.MouseButtons.Right AndAlso item.ContextMenu IsNot Nothing Then item.ContextMenu.Show(part, e.Location)
                End Sub
            AddHandler part.MouseUp,
                Sub(s, e)
                    Dim source = _dragSource
                    _dragSource = Nothing
                    If source Is Nothing OrElse part.IsDisposed Then Return
                    Dim p = PointToClient(part.PointToScreen(e.Location))
                    Dim target = _rows.FirstOrDefault(Function(r) r.Value.Bounds.Contains(p)).Key
                    DropItemOn(source, target)
                End Sub
            AddHandler part.DoubleClick,
                Sub(s, e)
                    SelectedItem = item
                    OnDoubleClick(e)
                End Sub
        End Sub
    End Class

End Namespace
