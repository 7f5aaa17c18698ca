' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms.DataGridView): a grid shown by a Windows Forms
' DataGridView; rows, cells, columns and styles are views of that grid's own.
Namespace Gizmox.WebGUI.Forms

    Public Class DataGridViewCellEventArgs
        Inherits EventArgs

        Public ReadOnly Property ColumnIndex As Integer
        Public ReadOnly Property RowIndex As Integer

        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            Me.ColumnIndex = columnIndex
            Me.RowIndex = rowIndex
        End Sub
    End Class

    Public Class DataGridViewCellCancelEventArgs
        Inherits ComponentModel.CancelEventArgs

        Public ReadOnly Property ColumnIndex As Integer
        Public ReadOnly Property RowIndex As Integer

        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            Me.ColumnIndex = columnIndex
            Me.RowIndex = rowIndex
        End Sub
    End Class

    Public Class DataGridViewCellStyle
        Friend ReadOnly Native As WF.DataGridViewCellStyle

        Public Sub New()
            Me.New(New WF.DataGridViewCellStyle())
        End Sub

        Friend Sub New(native As WF.DataGridViewCellStyle)
            Me.Native = native
        End Sub

        Public Property ForeColor As Color
            Get
                Return Native.ForeColor
            End Get
            Set(value As Color)
                Native.ForeColor = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return Native.BackColor
            End Get
            Set(value As Color)
                Native.BackColor = value
            End Set
        End Property

        Public Property SelectionForeColor As Color
            Get
                Return Native.SelectionForeColor
            End Get
            Set(value As Color)
                Native.SelectionForeColor = value
            End Set
        End Property

        Public Property SelectionBackColor As Color
            Get
                Return Native.SelectionBackColor
            End Get
            Set(value As Color)
                Native.SelectionBackColor = value
            End Set
        End Property

        Public Property Font As Font
            Get
                Return Native.Font
            End Get
            Set(value As Font)
                Native.Font = value
            End Set
        End Property

        Public Property Alignment As DataGridViewContentAlignment
            Get
                Return CType(Native.Alignment, DataGridViewContentAlignment)
            End Get
            Set(value As DataGridViewContentAlignment)
                Native.Alignment = CType(value, WF.DataGridViewContentAlignment)
            End Set
        End Property

        Public Property WrapMode As DataGridViewTriState
            Get
                Return CType(Native.WrapMode, DataGridViewTriState)
            End Get
            Set(value As DataGridViewTriState)
                Native.WrapMode = CType(value, WF.DataGridViewTriState)
            End Set
        End Property

        Public Property Padding As Padding
            Get
                Return New Padding(Native.Padding.Left, Native.Padding.Top, Native.Padding.Right, Native.Padding.Bottom)
            End Get
            Set(value As Padding)
                Native.Padding = value.ToNative()
            End Set
        End Property

        Public Property FormatProvider As IFormatProvider
            Get
                Return Native.FormatProvider
            End Get
            Set(value As IFormatProvider)
                Native.FormatProvider = value
            End Set
        End Property
    End Class

    Public Class DataGridViewColumnHeaderCell
    End Class

    Public MustInherit Class DataGridViewColumn
        Inherits ComponentModel.Component

        Friend ReadOnly Inner As WF.DataGridViewColumn

        Protected Sub New(inner As WF.DataGridViewColumn)
            Me.Inner = inner
            inner.SortMode = WF.DataGridViewColumnSortMode.NotSortable
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Inner.Index
            End Get
        End Property

        Public Property Name As String
            Get
                Return Inner.Name
            End Get
            Set(value As String)
                Inner.Name = value
            End Set
        End Property

        Public Property HeaderText As String
            Get
                Return Inner.HeaderText
            End Get
            Set(value As String)
                Inner.HeaderText = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return Inner.Width
            End Get
            Set(value As Integer)
                Inner.Width = value
            End Set
        End Property

        Public Property MinimumWidth As Integer
            Get
                Return Inner.MinimumWidth
            End Get
            Set(value As Integer)
                Inner.MinimumWidth = value
            End Set
        End Property

        Public Property FillWeight As Single
            Get
                Return Inner.FillWeight
            End Get
            Set(value As Single)
                Inner.FillWeight = value
            End Set
        End Property

        Public Property AutoSizeMode As DataGridViewAutoSizeColumnMode
            Get
                Return CType(Inner.AutoSizeMode, DataGridViewAutoSizeColumnMode)
            End Get
            Set(value As DataGridViewAutoSizeColumnMode)
                Inner.AutoSizeMode = CType(value, WF.DataGridViewAutoSizeColumnMode)
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return Inner.ReadOnly
            End Get
            Set(value As Boolean)
                Inner.ReadOnly = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Inner.Visible
            End Get
            Set(value As Boolean)
                Inner.Visible = value
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return Inner.ToolTipText
            End Get
            Set(value As String)
                Inner.ToolTipText = value
            End Set
        End Property

        Public Property DefaultCellStyle As DataGridViewCellStyle
            Get
                Return New DataGridViewCellStyle(Inner.DefaultCellStyle)
            End Get
            Set(value As DataGridViewCellStyle)
                Inner.DefaultCellStyle = value.Native
            End Set
        End Property

        ''' <summary>
        ''' These five are only stored and reach no column on screen; the wrapped column was made
        ''' NotSortable in the constructor, so a header click never sorts whatever SortMode says,
        ''' unlike the library, where SortMode decides that.
        ''' </summary>
        Public Property SortMode As DataGridViewColumnSortMode
        Public Property Resizable As DataGridViewTriState
        Public Property AllowRowFiltering As Boolean
        Public Property CanGroupBy As Boolean
        Public Property DefaultHeaderCellType As Type
    End Class

    Public Class DataGridViewTextBoxColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New WF.DataGridViewTextBoxColumn())
        End Sub
    End Class

    Public Class DataGridViewCheckBoxColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New WF.DataGridViewCheckBoxColumn())
        End Sub
    End Class

    Public Class DataGridViewCell
        Private ReadOnly _native As WF.DataGridViewCell

        Friend Sub New(native As WF.DataGridViewCell)
            _native = native
        End Sub

        Public Property Value As Object
            Get
                Return _native.Value
            End Get
            Set(value As Object)
                _native.Value = value
            End Set
        End Property

        Public ReadOnly Property Style As DataGridViewCellStyle
            Get
                Return New DataGridViewCellStyle(_native.Style)
            End Get
        End Property

        Public Property ToolTipText As String
            Get
                Return _native.ToolTipText
            End Get
            Set(value As String)
                _native.ToolTipText = value
            End Set
        End Property
    End Class

    Public Class DataGridViewRow
        Friend ReadOnly Native As WF.DataGridViewRow

        Friend Sub New(native As WF.DataGridViewRow)
            Me.Native = native
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Native.Index
            End Get
        End Property

        Public Property Tag As Object
            Get
                Return Native.Tag
            End Get
            Set(value As Object)
                Native.Tag = value
            End Set
        End Property

        Public ReadOnly Property Cells(index As Integer) As DataGridViewCell
            Get
                Return New DataGridViewCell(Native.Cells(index))
            End Get
        End Property
    End Class

    Public Class DataGridViewRowCollection
        Implements IEnumerable(Of DataGridViewRow)

        Private ReadOnly _grid As WF.DataGridView

        Friend Sub New(grid As WF.DataGridView)
            _grid = grid
        End Sub

        Public Function Add(ParamArray values As Object()) As Integer
            Return _grid.Rows.Add(values)
        End Function

        Public Sub Clear()
            _grid.Rows.Clear()
        End Sub

        Public Sub RemoveAt(index As Integer)
            _grid.Rows.RemoveAt(index)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.Rows.Cast(Of WF.DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As DataGridViewRow
            Get
                Return New DataGridViewRow(_grid.Rows(index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of DataGridViewRow) Implements IEnumerable(Of DataGridViewRow).GetEnumerator
            Return _grid.Rows.Cast(Of WF.DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                Select(Function(r) New DataGridViewRow(r)).ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class DataGridViewColumnCollection
        Private ReadOnly _grid As WF.DataGridView

        Friend Sub New(grid As WF.DataGridView)
            _grid = grid
        End Sub

        Public Sub AddRange(columns As DataGridViewColumn())
            For Each c In columns
                _grid.Columns.Add(c.Inner)
            Next
        End Sub
    End Class

    Public Class DataGridView
        Inherits WrappedControl(Of WF.DataGridView)
        Implements ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
            CType(Inner, ComponentModel.ISupportInitialize).BeginInit()
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
            CType(Inner, ComponentModel.ISupportInitialize).EndInit()
        End Sub

        Public Event CellClick(sender As Object, e As DataGridViewCellEventArgs)
        Public Event CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
        Public Event CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)

        Public ReadOnly Property Rows As DataGridViewRowCollection
        Public ReadOnly Property Columns As DataGridViewColumnCollection

        Public Sub New()
            Rows = New DataGridViewRowCollection(Inner)
            Columns = New DataGridViewColumnCollection(Inner)
            Inner.AllowUserToAddRows = False
            AddHandler Inner.CellClick, Sub(s, e) RaiseEvent CellClick(Me, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
            AddHandler Inner.CellEndEdit, Sub(s, e) RaiseEvent CellEndEdit(Me, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
            AddHandler Inner.CellBeginEdit,
                Sub(s, e)
                    Dim args As New DataGridViewCellCancelEventArgs(e.ColumnIndex, e.RowIndex)
                    RaiseEvent CellBeginEdit(Me, args)
                    e.Cancel = args.Cancel
                End Sub
            ' A ticked check box counts at once, not when the cell is left.
            AddHandler Inner.CurrentCellDirtyStateChanged,
                Sub(s, e)
                    If TypeOf Inner.CurrentCell Is WF.DataGridViewCheckBoxCell Then Inner.CommitEdit(WF.DataGridViewDataErrorContexts.Commit)
                End Sub
        End Sub

        Public ReadOnly Property CurrentRow As DataGridViewRow
            Get
                Return If(Inner.CurrentRow Is Nothing, Nothing, New DataGridViewRow(Inner.CurrentRow))
            End Get
        End Property

        Public ReadOnly Property LastRow As DataGridViewRow
            Get
                Return If(Rows.Count = 0, Nothing, Rows(Rows.Count - 1))
            End Get
        End Property

        Public Sub Clear()
            Inner.Rows.Clear()
        End Sub

        Public Property DefaultCellStyle As DataGridViewCellStyle
            Get
                Return New DataGridViewCellStyle(Inner.DefaultCellStyle)
            End Get
            Set(value As DataGridViewCellStyle)
                Inner.DefaultCellStyle = value.Native
            End Set
        End Property

        Public Property RowsDefaultCellStyle As DataGridViewCellStyle
            Get
                Return New DataGridViewCellStyle(Inner.RowsDefaultCellStyle)
            End Get
            Set(value As DataGridViewCellStyle)
                Inner.RowsDefaultCellStyle = value.Native
            End Set
        End Property

        Public Property AlternatingRowsDefaultCellStyle As DataGridViewCellStyle
            Get
                Return New DataGridViewCellStyle(Inner.AlternatingRowsDefaultCellStyle)
            End Get
            Set(value As DataGridViewCellStyle)
                Inner.AlternatingRowsDefaultCellStyle = value.Native
            End Set
        End Property

        Public Property ColumnHeadersDefaultCellStyle As DataGridViewCellStyle
            Get
                Return New DataGridViewCellStyle(Inner.ColumnHeadersDefaultCellStyle)
            End Get
            Set(value As DataGridViewCellStyle)
                Inner.ColumnHeadersDefaultCellStyle = value.Native
            End Set
        End Property

        Public Property RowHeadersDefaultCellStyle As DataGridViewCellStyle
            Get
                Return New DataGridViewCellStyle(Inner.RowHeadersDefaultCellStyle)
            End Get
            Set(value As DataGridViewCellStyle)
                Inner.RowHeadersDefaultCellStyle = value.Native
            End Set
        End Property

        Public ReadOnly Property RowTemplate As WF.DataGridViewRow
            Get
                Return Inner.RowTemplate
            End Get
        End Property

        Public Property AllowUserToAddRows As Boolean
            Get
                Return Inner.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                Inner.AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowUserToDeleteRows As Boolean
            Get
                Return Inner.AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                Inner.AllowUserToDeleteRows = value
            End Set
        End Property

        Public Property AllowUserToResizeColumns As Boolean
            Get
                Return Inner.AllowUserToResizeColumns
            End Get
            Set(value As Boolean)
                Inner.AllowUserToResizeColumns = value
            End Set
        End Property

        Public Property AllowUserToResizeRows As Boolean
            Get
                Return Inner.AllowUserToResizeRows
            End Get
            Set(value As Boolean)
                Inner.AllowUserToResizeRows = value
            End Set
        End Property

        Public Property BackgroundColor As Color
            Get
                Return Inner.BackgroundColor
            End Get
            Set(value As Color)
                Inner.BackgroundColor = value
            End Set
        End Property

        Public Property CellBorderStyle As DataGridViewCellBorderStyle
            Get
                Return CType(Inner.CellBorderStyle, DataGridViewCellBorderStyle)
            End Get
            Set(value As DataGridViewCellBorderStyle)
                Inner.CellBorderStyle = CType(value, WF.DataGridViewCellBorderStyle)
            End Set
        End Property

        Public Property ColumnHeadersHeight As Integer
            Get
                Return Inner.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                Inner.ColumnHeadersHeight = value
            End Set
        End Property

        Public Property RowHeadersVisible As Boolean
            Get
                Return Inner.RowHeadersVisible
            End Get
            Set(value As Boolean)
                Inner.RowHeadersVisible = value
            End Set
        End Property

        Public Property RowHeadersWidth As Integer
            Get
                Return Inner.RowHeadersWidth
            End Get
            Set(value As Integer)
                Inner.RowHeadersWidth = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return Inner.ReadOnly
            End Get
            Set(value As Boolean)
                Inner.ReadOnly = value
            End Set
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return CType(Inner.ScrollBars, ScrollBars)
            End Get
            Set(value As ScrollBars)
                Inner.ScrollBars = CType(value, WF.ScrollBars)
            End Set
        End Property

        ''' <summary>
        ''' These four are only stored; the grid shown keeps its Windows Forms selection behaviour
        ''' and lists every row in one scrolling view, whereas in Visual WebGUI SelectionMode sets
        ''' how cells are selected and ItemsPerPage and UseInternalPaging split the rows into pages.
        ''' </summary>
        Public Property SelectionMode As DataGridViewSelectionMode
        Public Property ItemsPerPage As Integer
        Public Property UseInternalPaging As Boolean
        Public Property ExpansionIndicator As ShowExpansionIndicator
    End Class

End Namespace
