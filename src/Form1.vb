''' <summary>
''' Lets the user build a shortcut from the Ctrl, Alt and Shift checkboxes plus a key from
''' KeyComboBox, registers, replaces or removes it through hkM, and keeps ListBox1 as the list of
''' Hotkey objects that registered without error. Selecting a list entry loads its id, modifiers and
''' key back into the editors. When hkM raises HotkeyPressed, the labels show the hotkey and aim's
''' ToolStripLabel1 is clicked. Every button handler shows any exception and writes it to the shared
''' log, so a failed call leaves the list unchanged.
''' </summary>
Public Class Form1

#Region " FileLog "

    ''' <summary>
    ''' Shared, so every Form1 instance writes to the same log, which is named after the application
    ''' title and kept in the desktop folder.
    ''' </summary>
    Private Shared fLog As New FileLog(My.Application.Info.Title, My.Computer.FileSystem.SpecialDirectories.Desktop)
    Public Shared ReadOnly Property Log() As FileLog
        Get
            Return fLog
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Remains Nothing until Form1_Load runs, and WithEvents hooks hk_HotkeyPressed up as soon as
    ''' it is assigned.
    ''' </summary>
    Private WithEvents hkM As HotkeyManager

#Region " Form1 Code "
    ''' <summary>
    ''' collects all keys for the KeyCombo
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub FillKeys()

        'Note - I'm not filling the ModifierKeys
        'They are handled separately and have checkboxes and not in the combobox
        'Since they have meaning only in combination with other keys
        'Plus Winkeys are not supported 

        Dim AllKeys As Keys() = New Keys() {Keys.A, Keys.B, Keys.C, Keys.D, Keys.E, Keys.F, Keys.G, Keys.H, _
        Keys.I, Keys.J, Keys.K, Keys.L, Keys.M, Keys.N, Keys.O, Keys.P, Keys.Q, Keys.R, Keys.S, Keys.T, _
        Keys.U, Keys.V, Keys.W, Keys.X, Keys.Y, Keys.Z, Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, _
        Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9, Keys.Delete, Keys.Down, Keys.End, Keys.F1, _
        Keys.F10, Keys.F11, Keys.F13, Keys.F14, Keys.F15, Keys.F16, Keys.F17, Keys.F18, Keys.F19, _
        Keys.F2, Keys.F20, Keys.F21, Keys.F22, Keys.F23, Keys.F24, Keys.F3, Keys.F4, Keys.F5, Keys.F6, _
        Keys.F7, Keys.F8, Keys.F9, Keys.Insert, Keys.Left, Keys.NumLock, Keys.NumPad0, Keys.NumPad1, _
        Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, _
        Keys.NumPad8, Keys.NumPad9, Keys.OemSemicolon, Keys.OemPipe, Keys.OemCloseBrackets, _
        Keys.OemQuotes, Keys.OemBackslash, Keys.OemClear, Keys.Oemcomma, Keys.OemMinus, _
        Keys.OemOpenBrackets, Keys.OemPeriod, Keys.Oemplus, Keys.OemQuestion, Keys.Oemtilde, Keys.Pause, _
        Keys.Right, Keys.Space, Keys.Tab, Keys.Up, Keys.Snapshot}

        ' The Keys values themselves are stored, not text, so GetKeyData and the list selection
        ' can read SelectedItem back as a Keys value.
        For Each key As Keys In AllKeys
            Me.KeyComboBox.Items.Add(key)
        Next key

    End Sub

    ''' <summary>
    ''' ORs the checked modifiers with the selected key; for example, Ctrl and Shift checked with F5
    ''' selected gives Keys.Control Or Keys.Shift Or Keys.F5, and with no key selected only the
    ''' modifier bits are returned.
    ''' </summary>
    Private Function GetKeyData() As Keys

        Dim theKey As Keys = Keys.None

        'Ctrl modifier
        If Me.CtrlCheckBox.Checked Then
            theKey = theKey Or Keys.Control
        End If

        'Alt Modifier
        If Me.AltCheckBox.Checked Then
            theKey = theKey Or Keys.Alt
        End If

        'Shift modifier
        If Me.ShiftCheckBox.Checked Then
            theKey = theKey Or Keys.Shift
        End If

        'Get key from ComboxBox
        If Not Me.KeyComboBox.SelectedIndex = -1 Then
            theKey = theKey Or CInt(Me.KeyComboBox.SelectedItem)
        End If

        Return theKey

    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run before any button handler, because they all call through hkM.
        hkM = New HotkeyManager(Me)

        FillKeys()

    End Sub
    Private Sub RegisterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterButton.Click

        Try
            'Extract Ctrl, Shift, and Alt
            'Extract the key from combobox directly.

            Dim theHotkey As Hotkey = New Hotkey(Convert.ToInt32(Me.HotkeyID.Value), Me.GetKeyData())

            Me.hkM.RegisterHotKey(theHotkey, True)
            ' Only reached if registration did not throw, so the list holds successful
            ' registrations only.
            Me.ListBox1.Items.Add(theHotkey)
            Me.ListBox1.SelectedItem = theHotkey


        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Log.WriteException(ex, TraceEventType.Error)

        End Try

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' hkM is Nothing if Load never ran; disposing it happens before aim is shown again.
        If Not Me.hkM Is Nothing Then
            Me.hkM.Dispose()
            aim.Show()
        End If

    End Sub


    Private Sub ReplaceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceButton.Click

        Dim theHotkey As Hotkey

        Try

            ' A new Hotkey under the selected id, so the list entry keeps its keys if Replace throws.
            theHotkey = New Hotkey(DirectCast(Me.ListBox1.SelectedItem, Hotkey).Id, Me.GetKeyData())
            ' The index is saved before the removal below, because removing the item loses the
            ' selection.
            Dim selectedIndex As Integer = Me.ListBox1.SelectedIndex

            ' Whatever Replace returns is removed, and the new Hotkey is put in at the saved
            ' index, so its position in the list is kept.
            Me.ListBox1.Items.Remove(Me.hkM.Replace(theHotkey, True))
            Me.ListBox1.Items.Insert(selectedIndex, theHotkey)
            Me.ListBox1.SelectedIndex = selectedIndex

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Log.WriteException(ex, TraceEventType.Error)

        End Try

    End Sub

    Private Sub UnregisterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnregisterButton.Click

        Dim thehotkey As Hotkey

        Try
            thehotkey = DirectCast(Me.ListBox1.SelectedItem, Hotkey)
            ' Unregisters by id only; the list entry is removed only if this call did not throw.
            Me.hkM.UnregisterHotKey(thehotkey.Id, True)
            Me.ListBox1.Items.Remove(thehotkey)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Log.WriteException(ex, TraceEventType.Error)

        End Try

    End Sub

    Private Sub hk_HotkeyPressed(ByVal sender As Object, ByVal e As HotkeyEventArgs) Handles hkM.HotkeyPressed

        Me.IdLabel.Text = e.Hotkey.Id
        Me.NameLabel.Text = e.Hotkey.ToString()
        aim.ToolStripLabel1.PerformClick()

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        ' Removing the selected item fires this event with no selection, hence the Nothing check.
        ' Setting the checkboxes and combo here also re-runs KeyComboBox_SelectedIndexChanged.
        If Me.ListBox1.SelectedItem IsNot Nothing Then
            Dim myHotkey As Hotkey = DirectCast(Me.ListBox1.SelectedItem, Hotkey)
            Me.CtrlCheckBox.Checked = myHotkey.Control
            Me.ShiftCheckBox.Checked = myHotkey.Shift
            Me.AltCheckBox.Checked = myHotkey.Alt
            Me.KeyComboBox.SelectedItem = myHotkey.Key
            Me.HotkeyID.Value = myHotkey.Id
        End If

    End Sub

    Private Sub ListBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedValueChanged

        ' Replace and Unregister are enabled together, and only while a list item is selected.
        Me.UnregisterButton.Enabled = Not Me.ListBox1.SelectedItem Is Nothing
        Me.ReplaceButton.Enabled = Me.UnregisterButton.Enabled

    End Sub

    Private Sub KeyComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyComboBox.SelectedIndexChanged, _
        CtrlCheckBox.CheckedChanged, AltCheckBox.CheckedChanged, ShiftCheckBox.CheckedChanged

        ' Shared by the combo and all three checkboxes; modifiers are optional, so only the key
        ' selection decides.
        Me.RegisterButton.Enabled = Not Me.KeyComboBox.SelectedIndex = -1

    End Sub

    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click

        Me.IdLabel.Text = String.Empty
        Me.NameLabel.Text = String.Empty

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' hkM is not disposed here, so the hotkeys stay registered while this form is hidden.
        aim.Show()
        Me.Hide()
    End Sub
#End Region

End Class
