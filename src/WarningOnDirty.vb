''' <summary>
''' Marks a warning control, such as a save button, as dirty when the user edits any watched input,
''' and restores it on demand. SetWarningControl captures the warning control's template and hooks
''' its Click to the restore path. SetControlsToHandlerWhenDirty and AddControlsToHandlerWhenDirty
''' walk control trees, attach PaintWarningControl to each recognised input's change event, and
''' record those inputs in gWatchedCtrls so Disable can detach them later. Painting appends gWStyle
''' and reapplies styles only after SetWarningsToEnableTo(True). Both painting and restoring invoke
''' the optional external callback.
''' </summary>
Public Class WarningOnDirty
    Implements IDisposable
    Private gCtrl As Gizmox.WebGUI.Forms.Control
    Private lblCtrl As Gizmox.WebGUI.Forms.LinkLabel

    Private gWStyle As String = "AlertGravar"
    ''' <summary>
    ''' Captured once in SetWarningControl. It is the base that painting appends to and the value
    ''' that restoring writes back.
    ''' </summary>
    Private gWOriginalStyle As String = ""
    ''' <summary>
    ''' Every input that received a handler, kept so Disable can remove the handlers. Stays Nothing
    ''' until the first add.
    ''' </summary>
    Private gWatchedCtrls As List(Of Gizmox.WebGUI.Forms.Control)
    ''' <summary>
    ''' Defaults to False, so no painting happens until SetWarningsToEnableTo(True) is called.
    ''' </summary>
    Private gEnabled As Boolean
    Private gEnableControlWhenPainted As Boolean
    Private _IsInEditMode As Boolean

    Private _dirtyChangedExternalAction As System.Action

    ''' <summary>
    ''' The template is read at this moment, so call it while the control shows its plain template.
    ''' Calling it again adds a second Click handler, and CleanWarningControl removes only one.
    ''' </summary>
    Public Sub SetWarningControl(ctrl As Gizmox.WebGUI.Forms.Control)
        gCtrl = ctrl
        gWOriginalStyle = ctrl.CustomTemplate
        AddHandler ctrl.Click, AddressOf PaintWarningControlToOriginalColor


    End Sub
    Public Sub SetWarningCostumeTemplate(style As String)
        gWStyle = style
    End Sub

    Public Sub SetControlsToHandlerWhenDirty(ParamArray ctrl() As Gizmox.WebGUI.Forms.Control)
        ' Detaches the handlers on the previously watched inputs before the list is replaced, so
        ' those inputs stop marking the form dirty.
        Disable()
        gWatchedCtrls = New List(Of Gizmox.WebGUI.Forms.Control)
        AddControlsToHandlerWhenDirty(ctrl)

    End Sub

    Public Sub AddControlsToHandlerWhenDirty(ParamArray ctrl() As Gizmox.WebGUI.Forms.Control)
        ' Keeps inputs that are already watched. The list rejects duplicates, but AddHandler runs
        ' again, so an input passed twice fires PaintWarningControl twice per change.
        If gWatchedCtrls Is Nothing Then gWatchedCtrls = New List(Of Gizmox.WebGUI.Forms.Control)
        For Each itemctrl As Gizmox.WebGUI.Forms.Control In ctrl

            'Logica implementada ao contrario do previsto... é processado primeiro o controlo pai para assim filhos serem 
            'processados atabalhodamente pelos eventos do controlo pai
            If itemctrl.Controls.Count = 0 Then
                ' A control with no children is tested itself. A container is never tested itself;
                ' only its descendants are.
                SearchHandlersToSetIfDirty(itemctrl)
            Else
                SearchHandlersToSetIfDirty(itemctrl.Controls)
            End If

        Next
    End Sub

    Public Sub ClearControlsToHandlerWhenDirty()
        If gWatchedCtrls Is Nothing Then Exit Sub
        Disable()

        For Each itemctrl As Gizmox.WebGUI.Forms.Control In gWatchedCtrls
            ' Disposes the children of each watched control, not just their handlers, before the
            ' list is emptied.
            itemctrl.DisposeChildren()
        Next
        gWatchedCtrls = New List(Of Gizmox.WebGUI.Forms.Control)

    End Sub

    Public Sub SetWarningsToEnableTo(enabledValue As Boolean)
        gEnabled = enabledValue
    End Sub

    Public Sub SetOriginalWarningControlTemplate()
        ' Passes Nothing for sender and args, which the restore path ignores. It leaves edit mode
        ' False and fires the callback.
        PaintWarningControlToOriginalColor(Nothing, Nothing)

    End Sub
    Public Property IsInEditMode As Boolean
        Get
            Return _IsInEditMode
        End Get
        Set(value As Boolean)
            ' The value is not stored here directly. The paint methods set _IsInEditMode, and
            ' assigning True records edit mode even when nothing is painted.
            If value Then
                PaintWarningControl(Nothing, Nothing)
            Else
                PaintWarningControlToOriginalColor(Nothing, Nothing)
            End If
        End Set
    End Property


    Public Sub SetExternalActionToDirtyChanged(action As System.Action)
        _dirtyChangedExternalAction = action
    End Sub

    Public Sub EnableButtonWhenPainted(enableIt As Boolean)
        gEnableControlWhenPainted = enableIt
    End Sub

    Private Sub PaintWarningControl(sender As Object, e As EventArgs)
        ' Set before the guards, so edit mode is recorded even with no warning control or with
        ' warnings disabled. In those cases the callback and the enabling are skipped.
        _IsInEditMode = True
        If gCtrl Is Nothing Then Exit Sub
        If (gEnabled = False) Then Exit Sub

        ' Appends to the template captured in SetWarningControl, so btn becomes btn AlertGravar
        ' however many times this runs. A reset restores that template.
        gCtrl.CustomTemplate = String.Join(" ", {gWOriginalStyle, gWStyle})
        InovarMais.Core.Web.Style.Styler.ForceApply(gCtrl)

        ' Runs on every paint. A TextBox paints on each key press, so the callback fires once per
        ' key.
        If _dirtyChangedExternalAction IsNot Nothing Then _dirtyChangedExternalAction.Invoke()

        ' Only this path enables the control. Restoring never disables it again.
        If gEnableControlWhenPainted Then gCtrl.Enabled = True
    End Sub

    ''' <summary>
    ''' Also the Click handler of the warning control. It ignores gEnabled, so a reset works even
    ''' while warnings are disabled.
    ''' </summary>
    Private Sub PaintWarningControlToOriginalColor(sender As Object, e As EventArgs)

        _IsInEditMode = False
        If gCtrl Is Nothing Then Exit Sub

        ' Writes back the exact captured template, dropping gWStyle however many times painting
        ' ran.
        gCtrl.CustomTemplate = gWOriginalStyle
        InovarMais.Core.Web.Style.Styler.ForceApply(gCtrl)

        If _dirtyChangedExternalAction IsNot Nothing Then _dirtyChangedExternalAction.Invoke()

    End Sub

    Private Sub SearchHandlersToSetIfDirty(ctrl As Gizmox.WebGUI.Forms.Control.ControlCollection)
        For Each ct As Gizmox.WebGUI.Forms.Control In ctrl


            'List layer
            SearchHandlersToSetIfDirty(ct)

            ' Each child is tested, then descended into, so nested panels are searched to any
            ' depth.
            If (ct.HasChildren) Then SearchHandlersToSetIfDirty(ct.Controls)

        Next
    End Sub

    Private Sub SearchHandlersToSetIfDirty(ct As Gizmox.WebGUI.Forms.Control)
        ' The type tests are independent rather than ElseIf. Text boxes react per key press,
        ' list-like controls on selection or check changes, and grids when a cell edit ends.
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.TextBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.TextBox).KeyPress, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.MaskedTextBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.MaskedTextBox).KeyPress, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.ComboBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.ComboBox).SelectedValueChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.DateTimePicker Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.DateTimePicker).ValueChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.CheckBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.CheckBox).CheckedChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.RadioButton Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.RadioButton).CheckedChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.DataGridView Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.DataGridView).CellEndEdit, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.CheckedListBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.CheckedListBox).ItemCheck, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then gWatchedCtrls.Add(ct)
        End If

    End Sub

    Private Sub Disable()
        If gWatchedCtrls Is Nothing Then Exit Sub

        For Each cWatch As Gizmox.WebGUI.Forms.Control In gWatchedCtrls

            ' Mirrors the event choice in SearchHandlersToSetIfDirty, so each input loses the same
            ' event it was given. Each RemoveHandler detaches one attachment.
            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.TextBox Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.TextBox).KeyPress, AddressOf PaintWarningControl
            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.MaskedTextBox Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.MaskedTextBox).KeyPress, AddressOf PaintWarningControl
            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.ComboBox Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.ComboBox).SelectedValueChanged, AddressOf PaintWarningControl

            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.DateTimePicker Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.DateTimePicker).ValueChanged, AddressOf PaintWarningControl
            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.CheckBox Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.CheckBox).CheckedChanged, AddressOf PaintWarningControl
            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.RadioButton Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.RadioButton).CheckedChanged, AddressOf PaintWarningControl
            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.DataGridView Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.DataGridView).CellEndEdit, AddressOf PaintWarningControl
            If TypeOf (cWatch) Is Gizmox.WebGUI.Forms.CheckedListBox Then _
                RemoveHandler CType(cWatch, Gizmox.WebGUI.Forms.CheckedListBox).ItemCheck, AddressOf PaintWarningControl
        Next
    End Sub

    Private Sub Enable()
        'Logica implementada ao contrario do previsto... é processado primeiro o controlo pai para assim filhos serem 
        'processados atabalhodamente pelos eventos do controlo pai
        For Each itemctrl As Gizmox.WebGUI.Forms.Control In gWatchedCtrls

            If itemctrl.Controls.Count = 0 Then
                SearchHandlersToSetIfDirty(itemctrl)
            Else
                SearchHandlersToSetIfDirty(itemctrl.Controls)
            End If

        Next
    End Sub


    Private Sub CleanWarningControl()
        If gCtrl Is Nothing Then Exit Sub
        ' Detaches the click hook and drops the reference without restoring the template.
        RemoveHandler gCtrl.Click, AddressOf PaintWarningControlToOriginalColor
        gCtrl = Nothing
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Runs before gWatchedCtrls is cleared, because Disable walks that list to detach
                ' the handlers.
                Disable()
                CleanWarningControl()
                gWatchedCtrls = Nothing
            End If

        End If
        ' Set even when disposing is False, so any later call does no cleanup.
        Me.disposedValue = True
    End Sub


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
