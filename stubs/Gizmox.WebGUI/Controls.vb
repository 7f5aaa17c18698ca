' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): its controls, each showing a Windows Forms twin.
Namespace Gizmox.WebGUI.Forms

    Public Class Button
        Inherits WrappedControl(Of WF.Button)

        Public Shadows Property FlatStyle As FlatStyle
            Get
                Return CType(Inner.FlatStyle, FlatStyle)
            End Get
            Set(value As FlatStyle)
                Inner.FlatStyle = CType(value, WF.FlatStyle)
            End Set
        End Property
    End Class

    Public Class Label
        Inherits WrappedControl(Of WF.Label)

        Public Property TextAlign As ContentAlignment
            Get
                Return Inner.TextAlign
            End Get
            Set(value As ContentAlignment)
                Inner.TextAlign = value
            End Set
        End Property

    End Class

    Public Class LinkLabel
        Inherits WrappedControl(Of WF.LinkLabel)

        Public Event LinkClicked As LinkLabelLinkClickedEventHandler

        Public Sub New()
            AddHandler Inner.LinkClicked, Sub(s, e) RaiseEvent LinkClicked(Me, New LinkLabelLinkClickedEventArgs())
        End Sub

        Public Property LinkColor As Color
            Get
                Return Inner.LinkColor
            End Get
            Set(value As Color)
                Inner.LinkColor = value
            End Set
        End Property
    End Class

    Public Class TextBox
        Inherits WrappedControl(Of WF.TextBox)

        ''' <summary>As in the browser, a key outside its allowed characters is refused.</summary>
        Public Property Validator As TextBoxValidation

        Public Sub New()
            AddHandler Inner.KeyPress, Sub(s, e) If Refused(e.KeyChar) Then e.Handled = True
        End Sub

        Private Function Refused(key As Char) As Boolean
            Return Validator IsNot Nothing AndAlso Validator.AllowedChars <> "" AndAlso Not Char.IsControl(key) AndAlso
                Not System.Text.RegularExpressions.Regex.IsMatch(key, "[" & Validator.AllowedChars & "]")
        End Function

        Public Property Lines As String()
            Get
                Return Inner.Lines
            End Get
            Set(value As String())
                Inner.Lines = value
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

        Public Property Multiline As Boolean
            Get
                Return Inner.Multiline
            End Get
            Set(value As Boolean)
                Inner.Multiline = value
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

        Public Sub SelectAll()
            Inner.SelectAll()
        End Sub
    End Class

    Public Class MaskedTextBox
        Inherits WrappedControl(Of WF.MaskedTextBox)
    End Class

    Public Class DateTimePicker
        Inherits WrappedControl(Of WF.DateTimePicker)

        Public Event ValueChanged As EventHandler

        Public Sub New()
            AddHandler Inner.ValueChanged, Sub(s, e) RaiseEvent ValueChanged(Me, e)
        End Sub
    End Class

    Public Class CheckedListBox
        Inherits WrappedControl(Of WF.CheckedListBox)

        Public Event ItemCheck As EventHandler

        Public Sub New()
            AddHandler Inner.ItemCheck, Sub(s, e) RaiseEvent ItemCheck(Me, e)
        End Sub
    End Class

    Public Class CheckBox
        Inherits WrappedControl(Of WF.CheckBox)

        Public Event CheckedChanged As EventHandler

        Public Sub New()
            AddHandler Inner.CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(Me, e)
        End Sub

        Public Property Checked As Boolean
            Get
                Return Inner.Checked
            End Get
            Set(value As Boolean)
                Inner.Checked = value
            End Set
        End Property

        Public Property CheckAlign As ContentAlignment
            Get
                Return Inner.CheckAlign
            End Get
            Set(value As ContentAlignment)
                Inner.CheckAlign = value
            End Set
        End Property

        Public Property TextAlign As ContentAlignment
            Get
                Return Inner.TextAlign
            End Get
            Set(value As ContentAlignment)
                Inner.TextAlign = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Radio buttons that share a container form one group, though each has its own twin. As in a
    ''' browser, CheckedChanged comes to the ones left unchecked first and to the one chosen last,
    ''' whatever the twin does on a click.
    ''' </summary>
    Public Class RadioButton
        Inherits WrappedControl(Of WF.RadioButton)

        Public Event CheckedChanged As EventHandler
        Private _checked As Boolean

        Public Sub New()
            Inner.AutoCheck = False
            AddHandler Inner.Click, Sub(s, e) If Enabled Then Checked = True
        End Sub

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value AndAlso Parent IsNot Nothing Then
                    For Each other In Parent.Controls.OfType(Of RadioButton)().Where(Function(r) r IsNot Me)
                        other.Checked = False
                    Next
                End If
                Inner.Checked = value
                If value = _checked Then Return
                _checked = value
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property CheckAlign As ContentAlignment
            Get
                Return Inner.CheckAlign
            End Get
            Set(value As ContentAlignment)
                Inner.CheckAlign = value
            End Set
        End Property

        Public Property TextAlign As ContentAlignment
            Get
                Return Inner.TextAlign
            End Get
            Set(value As ContentAlignment)
                Inner.TextAlign = value
            End Set
        End Property
    End Class

    Public Class ComboBox
        Inherits WrappedControl(Of WF.ComboBox)

        Public Event SelectedValueChanged As EventHandler

        Public Sub New()
            Inner.BindingContext = New WF.BindingContext()
            AddHandler Inner.SelectedValueChanged, Sub(s, e) RaiseEvent SelectedValueChanged(Me, e)
        End Sub

        Public ReadOnly Property Items As WF.ComboBox.ObjectCollection
            Get
                Return Inner.Items
            End Get
        End Property

        Public Property SelectedItem As Object
            Get
                Return Inner.SelectedItem
            End Get
            Set(value As Object)
                Inner.SelectedItem = value
            End Set
        End Property

        Public Property SelectedValue As Object
            Get
                Return Inner.SelectedValue
            End Get
            Set(value As Object)
                ' Nothing leaves no entry selected, where Windows Forms throws.
                If value Is Nothing Then Inner.SelectedIndex = -1 Else Inner.SelectedValue = value
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return Inner.DataSource
            End Get
            Set(value As Object)
                Inner.DataSource = value
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return Inner.DisplayMember
            End Get
            Set(value As String)
                Inner.DisplayMember = value
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return Inner.ValueMember
            End Get
            Set(value As String)
                Inner.ValueMember = value
            End Set
        End Property

        Public Property DropDownStyle As ComboBoxStyle
            Get
                Return CType(Inner.DropDownStyle, ComboBoxStyle)
            End Get
            Set(value As ComboBoxStyle)
                Inner.DropDownStyle = CType(value, WF.ComboBoxStyle)
            End Set
        End Property

        Public Property FormattingEnabled As Boolean
            Get
                Return Inner.FormattingEnabled
            End Get
            Set(value As Boolean)
                Inner.FormattingEnabled = value
            End Set
        End Property

        ''' <summary>
        ''' Only stored here and never handed to the Windows Forms combo box, so setting it changes
        ''' nothing as the user types, unlike the library's combo box, where it turns on completion.
        ''' </summary>
        Public Property AutoCompleteMode As AutoCompleteMode
    End Class

    Public Class PictureBox
        Inherits WrappedControl(Of WF.PictureBox)
        Implements ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub

        Private _image As Common.Resources.ResourceHandle

        Public Property Image As Common.Resources.ResourceHandle
            Get
                Return _image
            End Get
            Set(value As Common.Resources.ResourceHandle)
                _image = value
                Inner.Image = If(value Is Nothing, Nothing, value.ToImage())
            End Set
        End Property

        ''' <summary>
        ''' Only stored; it shadows the inherited property, so the image shown keeps the inner
        ''' picture box's own layout whatever is set here.
        ''' </summary>
        Public Shadows Property BackgroundImageLayout As ImageLayout
    End Class

    Public Class Panel
        Inherits Control
    End Class

    Public Class GroupBox
        Inherits HostingControl(Of WF.GroupBox)

        ''' <summary>
        ''' Only stored; the Windows Forms group box shown is not restyled by it.
        ''' </summary>
        Public Property FlatStyle As FlatStyle
    End Class

    ''' <summary>
    ''' A flow panel. As on the web page it has no background of its own: where it has no child,
    ''' what lies under it shows.
    ''' </summary>
    Public Class FlowLayoutPanel
        Inherits HostingControl(Of SeeThroughFlowPanel)

        Public Sub New()
            AddHandler Inner.Layout, AddressOf FillAcross
        End Sub

        Public Overrides Property AutoScroll As Boolean
            Get
                Return Inner.AutoScroll
            End Get
            Set(value As Boolean)
                Inner.AutoScroll = value
            End Set
        End Property

        ''' <summary>A child docked Fill stretches across a top-down flow.</summary>
        Private Sub FillAcross(sender As Object, e As WF.LayoutEventArgs)
            If Inner.FlowDirection = WF.FlowDirection.TopDown Then
                For Each c In Inner.Controls.OfType(Of Control)().Where(Function(k) k.Dock = DockStyle.Fill)
                    c.Width = Inner.ClientSize.Width - c.Margin.Left - c.Margin.Right
                Next
            End If
        End Sub

        Public Property FlowDirection As FlowDirection
            Get
                Return CType(Inner.FlowDirection, FlowDirection)
            End Get
            Set(value As FlowDirection)
                Inner.FlowDirection = CType(value, WF.FlowDirection)
            End Set
        End Property
    End Class

    ''' <summary>A flow panel whose background shows the controls that lie under it.</summary>
    Public Class SeeThroughFlowPanel
        Inherits WF.FlowLayoutPanel

        Protected Overrides Sub OnPaintBackground(e As WF.PaintEventArgs)
            MyBase.OnPaintBackground(e)
            Dim wrapper = Parent
            If wrapper Is Nothing OrElse wrapper.Parent Is Nothing Then Return
            Dim container = wrapper.Parent
            For i = container.Controls.Count - 1 To container.Controls.GetChildIndex(wrapper) + 1 Step -1
                Dim under = container.Controls(i)
                If under.Visible AndAlso under.Bounds.IntersectsWith(wrapper.Bounds) Then
                    Draw(under, e.Graphics, New Point(under.Left - wrapper.Left - Left, under.Top - wrapper.Top - Top))
                End If
            Next
        End Sub

        Private Shared Sub Draw(c As WF.Control, g As Graphics, at As Point)
            If c.Width <= 0 OrElse c.Height <= 0 Then Return
            Using bmp As New Bitmap(c.Width, c.Height)
                c.DrawToBitmap(bmp, New Rectangle(Point.Empty, c.Size))
                g.DrawImage(bmp, at)
            End Using
            For i = c.Controls.Count - 1 To 0 Step -1
                Dim k = c.Controls(i)
                If k.Visible Then Draw(k, g, New Point(at.X + k.Left, at.Y + k.Top))
            Next
        End Sub
    End Class

    Public Class UserControl
        Inherits Control

        Public Event Load As EventHandler

        Public Property AutoValidate As AutoValidate

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            RaiseEvent Load(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A window. ShowDialog returns at once, as the web's modal dialogs do.</summary>
    Public Class Form
        Inherits WF.Form

        ''' <summary>
        ''' These five are only stored, so borders, template and validation mode set on a form do
        ''' not change the Windows Forms window that is shown.
        ''' </summary>
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle
        Public Property CustomTemplate As String = ""
        Public Shadows Property AutoValidate As AutoValidate

        Public Shadows Property FormBorderStyle As FormBorderStyle
            Get
                Return CType(MyBase.FormBorderStyle, FormBorderStyle)
            End Get
            Set(value As FormBorderStyle)
                MyBase.FormBorderStyle = CType(value, WF.FormBorderStyle)
            End Set
        End Property

        Public Shadows Property StartPosition As FormStartPosition
            Get
                Return CType(MyBase.StartPosition, FormStartPosition)
            End Get
            Set(value As FormStartPosition)
                MyBase.StartPosition = CType(value, WF.FormStartPosition)
            End Set
        End Property

        Public Shadows Function ShowDialog() As WF.DialogResult
            StartPosition = FormStartPosition.CenterScreen
            Show()
            Return WF.DialogResult.None
        End Function
    End Class

    Public Class ToolTip
        Inherits ComponentModel.Component

        Private ReadOnly _tip As New WF.ToolTip()

        Public Sub SetToolTip(control As Control, caption As String)
            _tip.SetToolTip(control.Surface, caption)
        End Sub
    End Class

    Public Class ContextMenu
        Inherits WF.ContextMenu
    End Class

    Public Class MenuItem
        Inherits WF.MenuItem
    End Class

End Namespace
