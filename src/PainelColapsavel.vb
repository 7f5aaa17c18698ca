' A user control that wraps one child control under a clickable header and shows or hides the
' child by resizing itself between the header's height and the child's height plus 32.
' PopulateForm docks the child into pnlWrap, records the expanded height and sets the starting
' state and arrow icon. Clicking the header, title or icon toggles the panel directly or, when
' SingleOpened is set, only raises Expand, leaving a container to pick which panel opens through
' ForceToExpand and ForceToCollapse.
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms

Public Class PainelColapsavel
    Inherits Gizmox.WebGUI.Forms.UserControl
    Private Const TITLE_SIZE As Int32 = 32

    Public Event Expand(titulo As String, fechar As Boolean)
    Public Property Titulo As String
    Dim mySize As Int32
    Public Property collapsed As Boolean
    Public Property ct As Control
    Public Property SingleOpened As Boolean = False

    Public Sub SetWidth(width As Int32)
        Me.Width = width
        Me.Update()
    End Sub

    Public Sub PopulateForm(ctr As Control, titulo As String, collapsar As Boolean)
        Me.collapsed = collapsar
        Me.Titulo = titulo

        ' The expanded height is taken from the child's own height before docking: a 200-pixel
        ' child gives 232.
        Me.mySize = ctr.Height + TITLE_SIZE
        ctr.Dock = DockStyle.Fill
        Me.pnlWrap.Controls.Add(ctr)
        Me.Height = Me.mySize

        Me.lblTitulo.Text = If(titulo = "Dados Alunos", "Dados Alunos", titulo)
        Me.ct = ctr

        ' The collapsed height is the header panel's height, not TITLE_SIZE.
        If (collapsar) Then
            Me.Height = Me.pnlCabecalho.Height
        End If

        ChangeImage()
    End Sub

    ''' <summary>
    ''' Same steps as the first overload, except the label shows aliass while Titulo, the value sent
    ''' with Expand, stays titulo.
    ''' </summary>
    Public Sub PopulateForm(ctr As Control, titulo As String, collapsar As Boolean, aliass As String)
        Me.collapsed = collapsar
        Me.Titulo = titulo

        Me.mySize = ctr.Height + TITLE_SIZE
        ctr.Dock = DockStyle.Fill
        Me.pnlWrap.Controls.Add(ctr)
        Me.Height = Me.mySize

        Me.lblTitulo.Text = aliass
        Me.ct = ctr

        If (collapsar) Then
            Me.Height = Me.pnlCabecalho.Height
        End If

        ChangeImage()
    End Sub

    Public Function GetDecoratedControl() As Control
        Return Me.ct
    End Function

    ''' <summary>
    ''' The header, the label and the icon all toggle the panel.
    ''' </summary>
    Private Sub pnlCabecalho_Click(sender As Object, e As EventArgs) Handles pnlCabecalho.Click
        CollapseExpand()
    End Sub

    Private Sub lblTitulo_Click(sender As Object, e As EventArgs) Handles lblTitulo.Click
        CollapseExpand()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        CollapseExpand()
    End Sub

    Private Sub ChangeImage()
        If (Me.collapsed) Then
            Me.PictureBox1.Image = MyResources.GetIcon(MyResourcesIcons.arrowdown)
        Else
            Me.PictureBox1.Image = MyResources.GetIcon(MyResourcesIcons.arrowsideleft)
        End If
    End Sub

    Private Sub CollapseExpandNoSingleOpen()
        ' The state is judged by height rather than by collapsed: any height other than mySize
        ' counts as collapsed, so a click expands it.
        If Me.Height = Me.mySize Then
            Me.Height = Me.pnlCabecalho.Height
            Me.collapsed = True
        Else
            Me.Height = Me.mySize
            Me.collapsed = False
        End If

        ChangeImage()
    End Sub

    Private Sub CollapseExpandSingleOpen()
        ' Nothing changes here; fechar is True when the panel is currently open, and the panel
        ' resizes only if a handler then calls ForceToCollapse or ForceToExpand.
        RaiseEvent Expand(Me.Titulo, Not Me.collapsed)
    End Sub

    Public Sub ForceToCollapse()
        Me.Height = Me.pnlCabecalho.Height
        Me.collapsed = True
        ChangeImage()
    End Sub

    Public Sub ForceToExpand()
        Me.Height = Me.mySize
        Me.collapsed = False
        ChangeImage()
    End Sub

    Private Sub CollapseExpand()
        If Me.SingleOpened Then
            CollapseExpandSingleOpen()
        Else
            CollapseExpandNoSingleOpen()
        End If
    End Sub

    Public Sub SetPanelWith(w As Integer)
        Me.pnlWrap.Width = w
    End Sub
End Class
