' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms.Control): the base of every control, itself a
' System.Windows.Forms panel. Controls and HasChildren show only the Gizmox children the code added.
Namespace Gizmox.WebGUI.Forms

    Public Class Control
        Inherits WF.Panel

        Private ReadOnly _controls As ControlCollection
        Private _visible As Boolean = True
        Private _margin As Padding
        Private _padding As Padding
        Private _borderStyle As BorderStyle

        Public Sub New()
            _controls = New ControlCollection(Me)
        End Sub

        ''' <summary>The Windows Forms control that holds the children the code adds.</summary>
        Protected Friend Overridable ReadOnly Property ChildHost As WF.Control
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The Windows Forms control a person sees and clicks (a leaf's inner twin).</summary>
        Protected Friend Overridable ReadOnly Property Surface As WF.Control
            Get
                Return Me
            End Get
        End Property

        Protected ReadOnly Property NativeControls As WF.Control.ControlCollection
            Get
                Return MyBase.Controls
            End Get
        End Property

        Public Shadows ReadOnly Property Controls As ControlCollection
            Get
                Return _controls
            End Get
        End Property

        Public Shadows ReadOnly Property HasChildren As Boolean
            Get
                Return _controls.Count > 0
            End Get
        End Property

        ''' <summary>The control's own flag, as on the web: not hidden by a hidden parent.</summary>
        Public Shadows Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                MyBase.Visible = value
            End Set
        End Property

        Private _dock As DockStyle

        ''' <summary>In a flow panel the flow places the control, so Dock is kept but not applied.</summary>
        Public Shadows Property Dock As DockStyle
            Get
                Return _dock
            End Get
            Set(value As DockStyle)
                _dock = value
                If Not TypeOf Parent Is WF.FlowLayoutPanel Then MyBase.Dock = CType(value, WF.DockStyle)
            End Set
        End Property

        Public Shadows Property Anchor As AnchorStyles
            Get
                Return CType(MyBase.Anchor, AnchorStyles)
            End Get
            Set(value As AnchorStyles)
                MyBase.Anchor = CType(value, WF.AnchorStyles)
            End Set
        End Property

        Public Shadows Property Margin As Padding
            Get
                Return _margin
            End Get
            Set(value As Padding)
                _margin = value
                MyBase.Margin = value.ToNative()
            End Set
        End Property

        Public Shadows Property Padding As Padding
            Get
                Return _padding
            End Get
            Set(value As Padding)
                _padding = value
                MyBase.Padding = value.ToNative()
            End Set
        End Property

        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                _borderStyle = value
                Select Case value
                    Case BorderStyle.None
                        MyBase.BorderStyle = WF.BorderStyle.None
                    Case BorderStyle.Fixed3D, BorderStyle.Inset, BorderStyle.Outset
                        MyBase.BorderStyle = WF.BorderStyle.Fixed3D
                    Case Else
                        MyBase.BorderStyle = WF.BorderStyle.FixedSingle
                End Select
            End Set
        End Property

        ''' <summary>
        ''' In this stub, BorderColor and BorderWidth are only stored and never reach the drawn
        ''' border, which follows BorderStyle alone. Visual WebGUI draws the border in the given
        ''' color and width.
        ''' </summary>
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property CustomTemplate As String = ""
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Shadows Property AutoSizeMode As AutoSizeMode
        Public Property ClientMode As Boolean

        Public ReadOnly Property Context As WebContext
            Get
                Return WebContext.Current
            End Get
        End Property

        Private _ordering As Boolean

        ''' <summary>As on the web page, controls placed by position paint under the docked ones.</summary>
        Protected Overrides Sub OnLayout(e As WF.LayoutEventArgs)
            Dim kids = MyBase.Controls.Cast(Of WF.Control)().ToList()
            Dim lastDocked = kids.FindLastIndex(Function(k) k.Dock <> WF.DockStyle.None)
            If Not _ordering AndAlso kids.Take(lastDocked).Any(Function(k) k.Dock = WF.DockStyle.None) Then
                _ordering = True
                For Each k In kids.Where(Function(c) c.Dock = WF.DockStyle.None)
                    MyBase.Controls.SetChildIndex(k, MyBase.Controls.Count - 1)
                Next
                _ordering = False
            End If
            MyBase.OnLayout(e)
            If _autoSize AndAlso PreferredWidth() > Width Then Width = PreferredWidth()
            If _autoSize AndAlso PreferredHeight() > Height Then Height = PreferredHeight()
        End Sub

        Private _autoSize As Boolean

        ''' <summary>As on the web, an auto-sized control grows to fit its content; it never shrinks.</summary>
        Public Overrides Property AutoSize As Boolean
            Get
                Return _autoSize
            End Get
            Set(value As Boolean)
                _autoSize = value
                PerformLayout()
            End Set
        End Property

        ''' <summary>The width the content needs: the children docked side by side.</summary>
        Protected Friend Overridable Function PreferredWidth() As Integer
            Dim side = Controls.Where(Function(c) c.Dock = DockStyle.Left OrElse c.Dock = DockStyle.Right OrElse c.Dock = DockStyle.Fill).ToList()
            If side.Count = 0 Then Return Width
            Return side.Sum(Function(c) If(c.AutoSize OrElse c.Dock = DockStyle.Fill, c.PreferredWidth(), c.Width)) + Padding.Left + Padding.Right
        End Function

        ''' <summary>The height the content needs.</summary>
        Protected Friend Overridable Function PreferredHeight() As Integer
            Return Height
        End Function

        Public Sub DisposeChildren()
            For Each c In _controls.ToList()
                c.Dispose()
            Next
        End Sub

        Public Shadows Function Focus() As Boolean
            Return Surface.Focus()
        End Function

        ''' <summary>A collection of the Gizmox children of a control.</summary>
        Public Shadows Class ControlCollection
            Implements IEnumerable(Of Control)

            Private ReadOnly _owner As Control

            Friend Sub New(owner As Control)
                _owner = owner
            End Sub

            Friend Function ToList() As List(Of Control)
                Return _owner.ChildHost.Controls.OfType(Of Control)().ToList()
            End Function

            ''' <summary>A flow panel's child comes in undocked: the flow places it (see Dock).</summary>
            Public Sub Add(c As Control)
                If TypeOf _owner.ChildHost Is WF.FlowLayoutPanel Then CType(c, WF.Control).Dock = WF.DockStyle.None
                _owner.ChildHost.Controls.Add(c)
            End Sub

            Public Sub AddRange(cs As Control())
                For Each c In cs
                    Add(c)
                Next
            End Sub

            Public Sub Remove(c As Control)
                _owner.ChildHost.Controls.Remove(c)
            End Sub

            Public Sub Clear()
                For Each c In ToList()
                    Remove(c)
                Next
            End Sub

            Public ReadOnly Property Count As Integer
                Get
                    Return ToList().Count
                End Get
            End Property

            Default Public ReadOnly Property Item(index As Integer) As Control
                Get
                    Return ToList()(index)
                End Get
            End Property

            Public Function GetEnumerator() As IEnumerator(Of Control) Implements IEnumerable(Of Control).GetEnumerator
                Return ToList().GetEnumerator()
            End Function

            Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
                Return GetEnumerator()
            End Function
        End Class
    End Class

    ''' <summary>A leaf control: a Gizmox control that shows its Windows Forms twin, Inner.</summary>
    Public Class WrappedControl(Of T As {WF.Control, New})
        Inherits Control

        Protected Friend ReadOnly Inner As New T

        Public Sub New()
            Inner.Dock = WF.DockStyle.Fill
            NativeControls.Add(Inner)
            AddHandler Inner.Click, Sub(s, e) OnClick(e)
            AddHandler Inner.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler Inner.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler Inner.TextChanged,
                Sub(s, e)
                    OnTextChanged(e)
                    If AutoSize Then
                        PerformLayout()
                        If Parent IsNot Nothing Then Parent.PerformLayout()
                    End If
                End Sub
        End Sub

        Protected Friend Overrides Function PreferredWidth() As Integer
            Return Inner.PreferredSize.Width + Padding.Left + Padding.Right
        End Function

        Protected Friend Overrides Function PreferredHeight() As Integer
            Return Inner.PreferredSize.Height + Padding.Top + Padding.Bottom
        End Function

        Protected Friend Overrides ReadOnly Property Surface As WF.Control
            Get
                Return Inner
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return Inner.Text
            End Get
            Set(value As String)
                Inner.Text = value
            End Set
        End Property

    End Class

    ''' <summary>A container whose children live in a Windows Forms container shown inside it.</summary>
    Public Class HostingControl(Of T As {WF.Control, New})
        Inherits WrappedControl(Of T)

        Protected Friend Overrides ReadOnly Property ChildHost As WF.Control
            Get
                Return Inner
            End Get
        End Property
    End Class

End Namespace
