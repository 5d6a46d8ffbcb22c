' Lets a user view and change keyboard shortcuts for each form of an application. On load, forms
' from the KeyMapController fill the left list. Picking a form lists its key mappings, and picking
' a mapping shows its current key. Key events on the new-shortcut box capture a combination:
' KeyDown builds its text in mstrKeyCode and stores its KeyData in the box's Tag, KeyPress wipes
' any typed character, and KeyUp filters the key and writes the text. Assign and Remove change the
' selected mapping and persist it through the controller at once.
Imports Infrastructure
Imports CommonDialog

Public Class frmFormMaster
#Region "Class level variables"
    ''' <summary>
    ''' Source of the form, action and mapping collections and the only path for persisting a
    ''' mapping; it is either passed in or built in Load from the user id and application name.
    ''' </summary>
    Dim mobjKeyMapController As KeyMapController
    Dim mlngUserId As Integer
    Dim mstrApplicationName As String
    ''' <summary>
    ''' Display text of the last key combination seen by KeyDown; KeyUp copies it into the
    ''' new-shortcut box, so it depends on KeyDown having run for the same key.
    ''' </summary>
    Dim mstrKeyCode As String
#End Region

#Region "Constructors"

    Private Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Chains to the private constructor first so the designer controls exist before the fields are
    ''' set.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long, ByVal pstrApplicationName As String, ByVal pobjKeyMapController As KeyMapController)
        MyClass.New()
        mlngUserId = plngUserId
        mstrApplicationName = pstrApplicationName
        mobjKeyMapController = pobjKeyMapController
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Assign and Remove start disabled and are enabled only by focus events of the two key text
    ''' boxes.
    ''' </summary>
    Private Sub frmFormMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ObjFormMaster As FormMaster

        btnAssign.Enabled = False
        btnRemove.Enabled = False

        ' A caller that passes no controller gets one built here from the user id and application
        ' name given to the constructor.
        If mobjKeyMapController Is Nothing Then
            mobjKeyMapController = New KeyMapController(mlngUserId, mstrApplicationName)
        End If

        If Not mobjKeyMapController.FormMasterCollection Is Nothing Then
            For Each ObjFormMaster In mobjKeyMapController.FormMasterCollection.Values
                Me.lstFormMaster.Items.Add(ObjFormMaster)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the mapping list for the chosen form and names each mapping's action. When no form
    ''' is selected, the list is simply left empty.
    ''' </summary>
    Private Sub lstFormMaster_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFormMaster.SelectedIndexChanged
        Dim ObjFormKeyMapping As FormKeyMapping
        Dim objActionMaster As ActionMaster

        lstFormKeyMapping.Items.Clear()
        If Not lstFormMaster.SelectedItem Is Nothing Then
            For Each ObjFormKeyMapping In mobjKeyMapController.FormKeyMappingCollection
                ' Each mapping for the form gets ActionName from the action whose ActionID equals
                ' its ActionCode; if none matches, ActionName keeps its previous value, and if
                ' several match, the last one wins.
                If ObjFormKeyMapping.FormID = CType(lstFormMaster.SelectedItem, FormMaster).ID Then
                    For Each objActionMaster In mobjKeyMapController.ActionMasterCollection
                        If objActionMaster.ActionID = ObjFormKeyMapping.ActionCode Then
                            ObjFormKeyMapping.ActionName = objActionMaster.Name
                        End If
                    Next
                    lstFormKeyMapping.Items.Add(ObjFormKeyMapping)
                End If
            Next
        End If
        ' A ListBox's Text is the selected item's text, so the tooltip shows the full name of the
        ' chosen form.
        Me.ttpKeyMapping.SetToolTip(lstFormMaster, lstFormMaster.Text)
        sbarTotal.Text = String.Empty
    End Sub

#End Region

#Region "Form Controls Events"

    ''' <summary>
    ''' Shows the selected mapping's key and prepares the new-shortcut box; Assign also calls this
    ''' directly to refresh after a save.
    ''' </summary>
    Private Sub lstFormKeyMapping_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFormKeyMapping.SelectedIndexChanged
        txtNewShortcutKey.Clear()
        sbarTotal.Text = String.Empty
        If Not Me.lstFormKeyMapping.SelectedItem Is Nothing Then
            Dim ObjFormKeyMapping As FormKeyMapping
            ObjFormKeyMapping = CType(Me.lstFormKeyMapping.SelectedItem, FormKeyMapping)
            txtCurrentKey.Text = ObjFormKeyMapping.KeyCode
            ' The Tag carries the numeric KeyData alongside the display text, and Assign reads it
            ' back as the value to save.
            txtNewShortcutKey.Tag = ObjFormKeyMapping.KeyData
            ' Fixed mappings lock the input box and explain why in the status bar.
            If Not ObjFormKeyMapping.IsModifiable Then
                Me.txtNewShortcutKey.Enabled = False
                sbarTotal.Text = Constants.FormMasterConstants.KEY_WARNING_MESSAGE
            Else
                Me.txtNewShortcutKey.Enabled = True
            End If
        End If
        Me.ttpKeyMapping.SetToolTip(lstFormKeyMapping, lstFormKeyMapping.Text)
    End Sub

    ''' <summary>
    ''' The mapping parameter is replaced at once by the selected list item, so only the list
    ''' selection decides which mapping is saved.
    ''' </summary>
    Private Sub SaveFormKeyMapping(ByVal ObjFormKeyMapping As FormKeyMapping, ByVal pstrKeyCode As String, ByVal pintKeyCode As Integer)
        ObjFormKeyMapping = CType(lstFormKeyMapping.SelectedItem, FormKeyMapping)
        If ObjFormKeyMapping.IsModifiable = True Then
            ObjFormKeyMapping.KeyCode = pstrKeyCode
            ObjFormKeyMapping.KeyData = pintKeyCode
            mobjKeyMapController.SaveFormKeyMapping(ObjFormKeyMapping)
            txtNewShortcutKey.Text = Constants.FormMasterConstants.STRING_EMPTY
            txtCurrentKey.Text = Constants.FormMasterConstants.STRING_EMPTY
            ' Resetting the Tag keeps a later Assign from reusing this key's data.
            txtNewShortcutKey.Tag = 0
        Else
            MyMessage.Show(Constants.FormMasterConstants.FIXED_VALUE, Constants.FormMasterConstants.STRING_EMPTY, MyText, CustomDialogIcons.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Every Assign and Remove is already persisted, so closing here undoes nothing.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim ObjFormKeyMapping As FormKeyMapping
        ObjFormKeyMapping = CType(lstFormKeyMapping.SelectedItem, FormKeyMapping)
        If ObjFormKeyMapping Is Nothing Then Exit Sub
        ' An empty KeyCode with KeyData 0 is the stored form of a mapping with no key.
        ObjFormKeyMapping.KeyCode = Constants.FormMasterConstants.STRING_EMPTY
        ObjFormKeyMapping.KeyData = 0
        mobjKeyMapController.SaveFormKeyMapping(ObjFormKeyMapping)
        txtCurrentKey.Text = Constants.FormMasterConstants.STRING_EMPTY
    End Sub

    Private Sub btnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssign.Click
        Dim ObjFormKeyMapping As FormKeyMapping
        Dim ObjModifiableFormKeyMapping As FormKeyMapping
        Dim pstrKeyCode As String
        Dim pintKeyCode As Integer

        If Me.txtNewShortcutKey.Text.Trim() IsNot Nothing And Me.txtNewShortcutKey.Text.Trim() <> Constants.FormMasterConstants.STRING_EMPTY Then

            ObjModifiableFormKeyMapping = Nothing
            pstrKeyCode = Me.txtNewShortcutKey.Text.Trim()
            ' The Tag holds the KeyData captured by KeyDown, or 0 after the box was cleared.
            pintKeyCode = CType(Me.txtNewShortcutKey.Tag, Integer)
            ObjFormKeyMapping = CType(Me.lstFormKeyMapping.SelectedItem, FormKeyMapping)
            If ObjFormKeyMapping Is Nothing Then Exit Sub

            For Each ObjModifiableFormKeyMapping In mobjKeyMapController.FormKeyMappingCollection

                ' A clash is another action on the same form whose key text matches once trimmed
                ' and uppercased, so " f5" and "F5" collide; the selected action's own key is not
                ' counted.
                If ObjModifiableFormKeyMapping.FormID = ObjFormKeyMapping.FormID _
                    AndAlso ObjModifiableFormKeyMapping.ActionCode <> ObjFormKeyMapping.ActionCode Then

                    If ObjModifiableFormKeyMapping.KeyCode.Trim.ToUpper = Me.txtNewShortcutKey.Text.Trim().ToUpper Then
                        ' FormMasterCollection is indexed by form id; its Description names the
                        ' form in the clash message.
                        Dim pstrFormName As String = mobjKeyMapController.FormMasterCollection(ObjFormKeyMapping.FormID).Description.ToString()
                        MyMessage.Show(Constants.FormMasterConstants.SHORTCUT_KEY_EXISTS _
                                        & ObjModifiableFormKeyMapping.ActionName & Constants.FormMasterConstants.STRING_EXISTING_INFO1 _
                                        & pstrFormName & Constants.FormMasterConstants.STRING_EXISTING_INFO2, Constants.FormMasterConstants.STRING_EMPTY, _
                                        MyText, CustomDialogIcons.Information)
                        Exit Sub
                    End If
                End If
            Next

            ' After the loop this variable holds the last mapping visited, but SaveFormKeyMapping
            ' ignores it and uses the selection.
            SaveFormKeyMapping(ObjModifiableFormKeyMapping, pstrKeyCode, pintKeyCode)
            ' Re-runs the selection handler so the current-key box shows the newly saved key.
            lstFormKeyMapping_SelectedIndexChanged(Nothing, Nothing)
        Else
            MyMessage.Show(Constants.FormMasterConstants.INVALID_KEY_MAPPING, Constants.FormMasterConstants.STRING_EMPTY, MyText, CustomDialogIcons.Warning)
        End If
    End Sub

    Private Sub txtCurrentKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentKey.GotFocus
        btnRemove.Enabled = True
    End Sub

    Private Sub txtCurrentKey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentKey.LostFocus
        ' VB compares Nothing to a string as an empty string, so this tests for non-blank text.
        If txtCurrentKey.Text.Trim <> Nothing Then
            btnRemove.Enabled = True
        Else
            btnRemove.Enabled = False
        End If
    End Sub

    Private Sub txtNewShortcutKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewShortcutKey.GotFocus
        btnAssign.Enabled = True
    End Sub

    Private Sub txtNewShortcutKey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewShortcutKey.LostFocus
        ' Same rule as for Remove: Assign stays enabled after focus leaves only if a key is shown.
        If txtNewShortcutKey.Text.Trim <> Nothing Then
            btnAssign.Enabled = True
        Else
            btnAssign.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Records the combination on key down; the text box itself is filled later in KeyUp.
    ''' </summary>
    Private Sub txtNewShortcutKey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewShortcutKey.KeyDown
        ' Holding any modifier restarts the capture by blanking the text and the stored KeyData.
        If e.Modifiers <> Nothing Then
            Me.txtNewShortcutKey.Text = Constants.FormMasterConstants.STRING_EMPTY
            Me.txtNewShortcutKey.Tag = 0
        End If
        ' Alt+F4 is left unhandled so the normal close of the form still takes place.
        If e.KeyCode = Keys.F4 AndAlso e.Alt = True Then
            e.Handled = False
        End If
        ' Ctrl+K gives "Control" & PLUS_SYMBOL & "K"; with two modifiers, the flags enum prints
        ' both, e.g. "Shift, Control", before PLUS_SYMBOL.
        If e.Modifiers = Keys.None Then
            mstrKeyCode = e.KeyCode.ToString()
        Else
            mstrKeyCode = e.Modifiers.ToString() & Constants.FormMasterConstants.PLUS_SYMBOL & e.KeyCode.ToString()
        End If
        ' KeyData keeps key and modifiers in one value, which is what gets saved.
        Me.txtNewShortcutKey.Tag = e.KeyData
        Logger.WriteLog(Constants.FormMasterConstants.KEY_MAPPING_INFO)
        Logger.WriteLog(Constants.FormMasterConstants.KEY_INFO_KEY_DATA + e.KeyData.ToString())
        Logger.WriteLog(Constants.FormMasterConstants.KEY_INFO_KEY_VALUE & e.KeyValue)
        Logger.WriteLog(Constants.FormMasterConstants.KEY_INFO_MODIFIER_KEY & e.Modifiers)
        Logger.WriteLog(Constants.FormMasterConstants.KEY_INFO_KEY_DATA_VALUE & e.KeyData)
    End Sub

    Private Sub txtNewShortcutKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewShortcutKey.KeyUp
        ' Not(...) is true when the key is one of those listed or a digit D0–D9, and Ctrl+F is
        ' added by OrElse; all of these are refused by clearing the box.
        If Not (e.KeyCode <> Keys.PageUp _
            AndAlso e.KeyCode <> Keys.PageDown _
            AndAlso e.KeyCode <> Keys.Next _
            AndAlso e.KeyCode <> Keys.NumLock _
            AndAlso e.KeyCode <> Keys.PageUp _
            AndAlso e.KeyCode <> Keys.PrintScreen _
            AndAlso e.KeyCode <> Keys.Scroll _
            AndAlso e.KeyCode <> Keys.CapsLock _
            AndAlso e.KeyCode <> Keys.Pause _
            AndAlso e.KeyCode <> Keys.Capital _
            AndAlso e.KeyCode <> Keys.PageUp _
            AndAlso e.KeyCode <> Keys.Oemtilde _
            AndAlso e.KeyCode <> Keys.LWin _
            AndAlso e.KeyCode <> Keys.RWin _
            AndAlso e.KeyCode <> Keys.OemQuestion _
            AndAlso e.KeyCode <> Keys.OemPeriod _
            AndAlso e.KeyCode <> Keys.Oemcomma _
            AndAlso e.KeyCode <> Keys.Space _
            AndAlso e.KeyCode <> Keys.Right _
            AndAlso e.KeyCode <> Keys.Right _
            AndAlso e.KeyCode <> Keys.Left _
            AndAlso e.KeyCode <> Keys.Up _
            AndAlso e.KeyCode <> Keys.Down _
            AndAlso e.KeyCode <> Keys.OemQuotes _
            AndAlso e.KeyCode <> Keys.OemSemicolon _
            AndAlso e.KeyCode <> Keys.OemOpenBrackets _
            AndAlso e.KeyCode <> Keys.OemCloseBrackets _
            AndAlso e.KeyCode <> Keys.OemPipe _
            AndAlso e.KeyCode <> Keys.OemBackslash _
            AndAlso e.KeyCode <> Keys.PrintScreen _
            AndAlso e.KeyCode <> Keys.Divide _
            AndAlso e.KeyCode <> Keys.Multiply _
            AndAlso e.KeyCode <> Keys.Subtract _
            AndAlso e.KeyCode <> Keys.Add _
            AndAlso e.KeyCode <> Keys.Add _
            AndAlso e.KeyCode <> Keys.OemMinus _
            AndAlso Not (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9)) _
            OrElse e.Control And e.KeyCode = Keys.F Then
            Me.txtNewShortcutKey.Clear()
        Else
            ' Acceptable combinations need a modifier, or must be Delete or a bare F1–F12 (KeyData
            ' stays in that range only when no modifier is held).
            If (e.Modifiers <> Keys.None OrElse e.KeyCode = Keys.Delete) _
            OrElse (e.KeyData >= Keys.F1 AndAlso e.KeyData <= Keys.F12) Then
                ' A lone modifier key or Tab is not a shortcut, so the box is left as it is.
                If e.KeyCode <> Keys.ControlKey _
                    AndAlso e.KeyCode <> Keys.Control _
                    AndAlso e.KeyCode <> Keys.Shift _
                    AndAlso e.KeyCode <> Keys.ShiftKey _
                    AndAlso e.KeyCode <> Keys.Alt _
                    AndAlso e.KeyCode <> Keys.Menu _
                    AndAlso e.KeyCode <> Keys.Tab Then
                    ' Ctrl with C, V, A or X is refused, leaving the edit keys for copy, paste,
                    ' select-all and cut.
                    If (e.Modifiers = Keys.ControlKey) OrElse (e.Modifiers = Keys.Control) Then
                        If e.KeyCode <> Keys.C AndAlso e.KeyCode <> Keys.V AndAlso e.KeyCode <> Keys.A AndAlso e.KeyCode <> Keys.X Then
                            Me.txtNewShortcutKey.Text = mstrKeyCode
                        Else
                            Me.txtNewShortcutKey.Text = Constants.FormMasterConstants.STRING_EMPTY
                        End If
                    ElseIf (e.Modifiers = Keys.ShiftKey) OrElse (e.Modifiers = Keys.Shift) Then
                        ' Shift+F4, Alt+F4, Alt+Tab and a bare F4 never reach the box, which keeps
                        ' whatever text it had.
                        If e.KeyCode <> Keys.F4 Then
                            Me.txtNewShortcutKey.Text = mstrKeyCode
                        End If
                    ElseIf (e.Modifiers = Keys.Alt) Then
                        If (e.KeyCode <> Keys.Tab) AndAlso (e.KeyCode <> Keys.F4) Then
                            Me.txtNewShortcutKey.Text = mstrKeyCode
                        End If
                    Else
                        If e.KeyCode <> Keys.F4 Then
                            Me.txtNewShortcutKey.Text = mstrKeyCode
                        End If
                    End If
                End If
            ElseIf Not (e.KeyCode <> Keys.Menu AndAlso e.KeyData <> Keys.Alt AndAlso e.KeyData <> Keys.Menu AndAlso e.KeyData <> Keys.Tab) OrElse e.KeyCode = Keys.F4 Then
                ' Releasing the Alt key shows the captured text only if that text includes
                ' ALT_SYMBOL; any other release in this branch blanks the box.
                If e.KeyCode = Keys.Menu AndAlso mstrKeyCode.Contains(Constants.FormMasterConstants.ALT_SYMBOL) Then
                    Me.txtNewShortcutKey.Text = mstrKeyCode
                Else
                    Me.txtNewShortcutKey.Text = Constants.FormMasterConstants.STRING_EMPTY
                End If
            ElseIf e.KeyData = Keys.Escape Then 'Close the form by pressing the Esc key.
                Me.Close()
            Else
                ' Any other plain key is refused with a warning, except lone Control, Shift or
                ' Delete releases.
                If e.KeyCode <> Keys.Control _
                       AndAlso e.KeyCode <> Keys.ControlKey _
                       AndAlso e.KeyCode <> Keys.Shift _
                       AndAlso e.KeyCode <> Keys.ShiftKey _
                       AndAlso e.KeyCode <> Keys.Delete Then
                    Me.txtNewShortcutKey.Text = Constants.FormMasterConstants.STRING_EMPTY
                    MyMessage.Show(Constants.FormMasterConstants.INVALID_KEY_PRESS, Constants.FormMasterConstants.STRING_EMPTY, MyText, CustomDialogIcons.Warning)
                End If
            End If

            ' An empty box always pairs with KeyData 0, so Assign never saves a stale key with
            ' blank text.
            If Me.txtNewShortcutKey.Text.Length = 0 _
                Then Me.txtNewShortcutKey.Tag = 0
        End If

    End Sub

    ''' <summary>
    ''' KeyPress fires between KeyDown and KeyUp, so clearing here stops the typed character from
    ''' staying; KeyUp then writes mstrKeyCode.
    ''' </summary>
    Private Sub txtNewShortcutKey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewShortcutKey.KeyPress
        Me.txtNewShortcutKey.Clear()
    End Sub

#End Region


End Class
