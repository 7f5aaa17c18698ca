' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): the enums and small types its designers set.
Namespace Gizmox.WebGUI.Forms

    Public Enum DockStyle
        None = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        Fill = 5
    End Enum

    <Flags>
    Public Enum AnchorStyles
        None = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

    Public Enum BorderStyle
        None
        FixedSingle
        Fixed3D
        [Single]
        Solid
        Dotted
        Dashed
        [Double]
        Groove
        Ridge
        Inset
        Outset
        Fixed
        Bottom
    End Enum

    Public Enum FlatStyle
        Flat = 0
        Popup = 1
        Standard = 2
        System = 3
    End Enum

    Public Enum FormBorderStyle
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        FixedDialog = 3
        Sizable = 4
        FixedToolWindow = 5
        SizableToolWindow = 6
    End Enum

    Public Enum FormStartPosition
        Manual = 0
        CenterScreen = 1
        WindowsDefaultLocation = 2
        WindowsDefaultBounds = 3
        CenterParent = 4
    End Enum

    Public Enum ComboBoxStyle
        Simple = 0
        DropDown = 1
        DropDownList = 2
    End Enum

    Public Enum ScrollBars
        None = 0
        Horizontal = 1
        Vertical = 2
        Both = 3
    End Enum

    Public Enum FlowDirection
        LeftToRight = 0
        TopDown = 1
        RightToLeft = 2
        BottomUp = 3
    End Enum

    Public Enum AutoSizeMode
        GrowAndShrink = 0
        GrowOnly = 1
    End Enum

    Public Enum ImageLayout
        None = 0
        Tile = 1
        Center = 2
        Stretch = 3
        Zoom = 4
    End Enum

    Public Enum AutoValidate
        Inherit = -1
        Disable = 0
        EnablePreventFocusChange = 1
        EnableAllowFocusChange = 2
    End Enum

    Public Enum AutoCompleteMode
        None = 0
        Suggest = 1
        Append = 2
        SuggestAppend = 3
    End Enum

    Public Enum ListViewColumnType
        Text
        CheckBox
        Icon
        Control
    End Enum

    Public Enum ColumnHeaderStyle
        None = 0
        Nonclickable = 1
        Clickable = 2
    End Enum

    Public Enum ShowExpansionIndicator
        Check
        Show
        Hide
    End Enum

    Public Enum DataGridViewTriState
        NotSet = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum DataGridViewContentAlignment
        NotSet = 0
        TopLeft = 1
        TopCenter = 2
        TopRight = 4
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
        BottomLeft = 256
        BottomCenter = 512
        BottomRight = 1024
    End Enum

    Public Enum DataGridViewAutoSizeColumnMode
        NotSet = 0
        None = 1
        ColumnHeader = 2
        AllCellsExceptHeader = 4
        AllCells = 6
        DisplayedCellsExceptHeader = 8
        DisplayedCells = 10
        Fill = 16
    End Enum

    Public Enum DataGridViewColumnSortMode
        NotSortable = 0
        Automatic = 1
        Programmatic = 2
    End Enum

    Public Enum DataGridViewCellBorderStyle
        Custom = 0
        [Single] = 1
        Raised = 2
        Sunken = 3
        None = 4
    End Enum

    Public Enum DataGridViewSelectionMode
        CellSelect = 0
        FullRowSelect = 1
        FullColumnSelect = 2
        RowHeaderSelect = 3
        ColumnHeaderSelect = 4
    End Enum

    Public Structure Padding
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer

        Public Sub New(all As Integer)
            Me.New(all, all, all, all)
        End Sub

        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub

        Friend Function ToNative() As WF.Padding
            Return New WF.Padding(Left, Top, Right, Bottom)
        End Function
    End Structure

    Public Class BorderColor
        Public ReadOnly Property Left As Color
        Public ReadOnly Property Top As Color
        Public ReadOnly Property Right As Color
        Public ReadOnly Property Bottom As Color

        Public Sub New(color As Color)
            Me.New(color, color, color, color)
        End Sub

        Public Sub New(left As Color, top As Color, right As Color, bottom As Color)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub

        Public Shared Widening Operator CType(color As Color) As BorderColor
            Return New BorderColor(color)
        End Operator
    End Class

    Public Class BorderWidth
        Public ReadOnly Property Width As Integer

        Public Sub New(width As Integer)
            Me.Width = width
        End Sub
    End Class

    ''' <summary>The cursors of Windows Forms, under the names the code uses.</summary>
    Public NotInheritable Class Cursors
        Public Shared ReadOnly Property [Default] As WF.Cursor = WF.Cursors.Default
        Public Shared ReadOnly Property WaitCursor As WF.Cursor = WF.Cursors.WaitCursor
        Public Shared ReadOnly Property No As WF.Cursor = WF.Cursors.No
        Public Shared ReadOnly Property Hand As WF.Cursor = WF.Cursors.Hand
    End Class

    ''' <summary>A client-side check of a text box: its function is kept as given; the text box takes only AllowedChars.</summary>
    Public Class TextBoxValidation
        Public ReadOnly Property ValidationFunction As String
        Public ReadOnly Property ErrorMessage As String
        Public ReadOnly Property AllowedChars As String

        Public Sub New(validationFunction As String, errorMessage As String, allowedChars As String)
            Me.ValidationFunction = validationFunction
            Me.ErrorMessage = errorMessage
            Me.AllowedChars = allowedChars
        End Sub
    End Class

    Public Class LinkLabelLinkClickedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub LinkLabelLinkClickedEventHandler(sender As Object, e As LinkLabelLinkClickedEventArgs)

    Public Class DragEventArgs
        Inherits EventArgs
    End Class

    Public Class DragDropEventArgs
        Inherits DragEventArgs

        Public ReadOnly Property Source As ComponentModel.Component
        Public ReadOnly Property ExplicitTarget As ComponentModel.Component

        Public Sub New(source As ComponentModel.Component, explicitTarget As ComponentModel.Component)
            Me.Source = source
            Me.ExplicitTarget = explicitTarget
        End Sub
    End Class

    Public Delegate Sub DragEventHandler(sender As Object, e As DragEventArgs)

    ''' <summary>The web request's context: the application's folder and an HTTP context for it.</summary>
    Public Class WebContext
        Friend Shared ReadOnly Property Current As New WebContext

        Public ReadOnly Property Server As New WebServer

        Public ReadOnly Property HttpContext As System.Web.HttpContext
            Get
                ' Each read builds a new HttpContext over a made-up request for the site root on
                ' localhost, and it writes its output nowhere. Nothing stored in one context is
                ' seen through the next read, unlike the framework, which gives the context of the
                ' request being served.
                Return New System.Web.HttpContext(New LocalWorkerRequest())
            End Get
        End Property

        ''' <summary>A request for the site's root on this machine.</summary>
        Private Class LocalWorkerRequest
            Inherits System.Web.Hosting.SimpleWorkerRequest

            Public Sub New()
                MyBase.New("/", AppDomain.CurrentDomain.BaseDirectory, "", "", IO.TextWriter.Null)
            End Sub

            Public Overrides Function GetServerName() As String
                Return "localhost"
            End Function
        End Class
    End Class

    Public Class WebServer
        ''' <summary>Maps a path of the site to a path in the application's folder.</summary>
        Public Function MapPath(path As String) As String
            ' A path is always taken as relative to the application's folder once its leading "~",
            ' "/" and "\" are stripped. For example, "~/Resources/a.png" becomes the base folder
            ' joined with "Resources/a.png", and Nothing gives the folder itself. ASP.NET's
            ' MapPath instead resolves a path without a leading slash against the current
            ' request's folder.
            Dim relative = If(path, "").TrimStart("~"c, "/"c, "\"c)
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, relative)
        End Function
    End Class

End Namespace

Namespace Gizmox.WebGUI.Common.Resources

    ''' <summary>A named image of the application's Resources folder; blank when no file ships.</summary>
    Public Class ResourceHandle
        Public ReadOnly Property Name As String

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Friend Function ToImage() As Image
            Dim path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", Name)
            Return If(IO.File.Exists(path), Image.FromFile(path), Nothing)
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class IconResourceHandle
        Inherits ResourceHandle

        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

End Namespace
