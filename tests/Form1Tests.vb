''' <summary>
''' The hotkey manager, through aim and Form1. Each test runs on a thread of its own, which gets new
''' default instances of aim and Form1 (My.Forms keeps one set a thread). Hotkeys are pressed with
''' xdotool on the X display where the stand-in for user32.dll grabs them.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Runs the test on a new STA thread, whose default aim and Form1 instances are fresh. Any
    ''' exception is captured, and the Finally closes both forms. The failure is then rethrown on
    ''' the xUnit thread with its full text, so the original stack trace shows in the report.
    ''' </summary>
    Private Shared Sub OnUiThread(ByVal test As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Try
                    test()
                Catch ex As Exception
                    failure = ex
                Finally
                    Form1.Close()
                    aim.Close()
                End Try
            End Sub)
        ' As a background thread it cannot keep the test process alive if it hangs past the join
        ' timeout.
        thread.IsBackground = True
        ' The apartment must be set before Start; Windows Forms controls and dialogs need STA.
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        ' Join returns False when the 60 seconds pass first, which fails the test instead of
        ' blocking it.
        Assert.True(thread.Join(TimeSpan.FromSeconds(60)), "the test did not end")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>
    ''' Fills the editors as a user would, then clicks Register. Only the Control and Shift bits are
    ''' read. For Keys.Control Or Keys.F5, Ctrl is checked, Shift is cleared, and the KeyCode mask
    ''' leaves Keys.F5 to select.
    ''' </summary>
    Private Shared Sub Register(ByVal data As Keys, ByVal id As Integer)
        Form1.CtrlCheckBox.Checked = (data And Keys.Control) = Keys.Control
        Form1.ShiftCheckBox.Checked = (data And Keys.Shift) = Keys.Shift
        Form1.KeyComboBox.SelectedItem = data And Keys.KeyCode
        ' HotkeyID.Value is a Decimal; the Integer id widens to it.
        Form1.HotkeyID.Value = id
        Form1.RegisterButton.PerformClick()
    End Sub

    Private Shared Sub Press(ByVal combination As String)
        ' WaitForExit makes sure xdotool has sent the keys, but the WM_HOTKEY still has to be
        ' pumped, which is left to Within.
        Process.Start(New ProcessStartInfo("xdotool", "key " & combination) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>
    ''' Pumps the messages until the condition holds, for two seconds at most.
    ''' </summary>
    Private Shared Function Within(ByVal condition As Func(Of Boolean)) As Boolean
        ' DoEvents lets WM_HOTKEY reach HotkeyManager.WndProc on this thread. A negative check
        ' such as Assert.False(Within(...)) always waits the full two seconds.
        Dim deadline As Date = Date.Now.AddSeconds(2)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' Checked once more, so a condition that became true right at the deadline still counts.
        Return condition()
    End Function

    <Fact>
    Public Sub StartShowsAimAndClosingItEndsTheProgram()
        OnUiThread(Sub()
                       ' The default instance is taken first so Shown can be handled before Run
                       ' shows the window. Closing it from that handler lets Run return.
                       Dim main As aim = aim
                       Dim shown As Boolean
                       AddHandler main.Shown, Sub()
                                                  shown = main.Visible
                                                  main.Close()
                                              End Sub
                       My.Application.Run(New String() {})
                       Assert.True(shown)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ToolStripLabel1OpensTheManagerWithItsKeys()
        OnUiThread(Sub()
                       aim.Show()
                       aim.ToolStripLabel1.PerformClick()
                       Assert.True(Form1.Visible)
                       Assert.False(aim.Visible)
                       ' The items hold Keys values, so they are cast before the search.
                       Assert.Contains(Keys.F5, Form1.KeyComboBox.Items.Cast(Of Keys)())
                   End Sub)
    End Sub

    <Fact>
    Public Sub RegisteredHotkeysAreListedAndLoadIntoTheEditors()
        OnUiThread(Sub()
                       Form1.Show()
                       Form1.CtrlCheckBox.Checked = True
                       ' With a modifier but no key chosen, the test expects Register to be
                       ' disabled.
                       Assert.False(Form1.RegisterButton.Enabled)
                       Register(Keys.Control Or Keys.F5, 1)
                       Register(Keys.Control Or Keys.Shift Or Keys.F6, 2)
                       ' Hotkey.ToString puts Ctrl before Shift, which gives these strings.
                       Assert.Equal({"Ctrl+F5", "Ctrl+Shift+F6"}, Form1.ListBox1.Items.Cast(Of Hotkey)().Select(Function(hotkey) hotkey.ToString()))
                       Assert.Equal(1, Form1.ListBox1.SelectedIndex)

                       Form1.ListBox1.SelectedIndex = 0
                       Assert.True(Form1.CtrlCheckBox.Checked)
                       Assert.False(Form1.ShiftCheckBox.Checked)
                       Assert.Equal(Keys.F5, Form1.KeyComboBox.SelectedItem)
                       ' 1D is a Decimal literal, matching the Decimal type of Value for
                       ' Assert.Equal.
                       Assert.Equal(1D, Form1.HotkeyID.Value)
                       Assert.True(Form1.ReplaceButton.Enabled AndAlso Form1.UnregisterButton.Enabled)
                       ' An index of -1 clears the selection, and both buttons are expected to
                       ' turn off.
                       Form1.ListBox1.SelectedIndex = -1
                       Assert.False(Form1.ReplaceButton.Enabled OrElse Form1.UnregisterButton.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReplaceChangesTheKeysInPlace()
        OnUiThread(Sub()
                       Form1.Show()
                       Register(Keys.Control Or Keys.F5, 1)
                       Register(Keys.Control Or Keys.F6, 2)
                       Form1.ListBox1.SelectedIndex = 0
                       Form1.KeyComboBox.SelectedItem = Keys.F7
                       ' Id 1 is still in HotkeyID from the selection, so Replace swaps Ctrl+F5
                       ' for Ctrl+F7 under the same id and list position.
                       Form1.ReplaceButton.PerformClick()
                       Assert.Equal("Ctrl+F7", Form1.ListBox1.Items(0).ToString())
                       Assert.Equal(0, Form1.ListBox1.SelectedIndex)
                       Assert.Equal(2, Form1.ListBox1.Items.Count)
                       Press("ctrl+F5")
                       ' IdLabel stays empty when no HotkeyPressed was handled, so the old keys
                       ' must no longer fire.
                       Assert.False(Within(Function() Form1.IdLabel.Text <> ""))
                       Press("ctrl+F7")
                       Assert.True(Within(Function() Form1.NameLabel.Text = "Ctrl+F7"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub UnregisterRemovesTheHotkey()
        OnUiThread(Sub()
                       Form1.Show()
                       Register(Keys.Control Or Keys.F5, 1)
                       Form1.UnregisterButton.PerformClick()
                       Assert.Empty(Form1.ListBox1.Items)
                       Press("ctrl+F5")
                       ' An empty IdLabel after two seconds shows the unregistered keys no longer
                       ' fire.
                       Assert.False(Within(Function() Form1.IdLabel.Text <> ""))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SavedHotkeysFireAndBringTheManagerBackUntilCleared()
        OnUiThread(Sub()
                       aim.Show()
                       aim.ToolStripLabel1.PerformClick()
                       Register(Keys.Control Or Keys.F5, 3)
                       ' Button1 hides Form1 and shows aim; the hotkey must still fire while Form1
                       ' is hidden.
                       Form1.Button1.PerformClick()
                       Assert.True(aim.Visible)
                       Assert.False(Form1.Visible)

                       Press("ctrl+F5")
                       Assert.True(Within(Function() Form1.Visible))
                       Assert.False(aim.Visible)
                       Assert.Equal("3", Form1.IdLabel.Text)
                       Assert.Equal("Ctrl+F5", Form1.NameLabel.Text)
                       Form1.ClearButton.PerformClick()
                       Assert.Equal("", Form1.IdLabel.Text & Form1.NameLabel.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheManagerUnregistersItsHotkeysAndShowsAim()
        OnUiThread(Sub()
                       Form1.Show()
                       Register(Keys.Control Or Keys.F5, 1)
                       Form1.Close()
                       Assert.True(aim.Visible)
                       ' A new registration of the same keys and id succeeds only if closing Form1
                       ' released them. Disposing the manager unregisters them again.
                       Using manager As New HotkeyManager(aim)
                           Assert.True(manager.RegisterHotKey(New Hotkey(1, Keys.Control Or Keys.F5), True))
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub ARefusedCallIsShownAndLoggedAndLeavesTheList()
        OnUiThread(Sub()
                       ' The log is expected where FileLog writes: the desktop, named after the
                       ' application title.
                       Dim logFile As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, My.Application.Info.Title & ".log")
                       Form1.Show()
                       Register(Keys.Control Or Keys.F5, 1)
                       ' The earlier text is kept so that only what this test appends is matched.
                       Dim logged As String = If(IO.File.Exists(logFile), IO.File.ReadAllText(logFile), "")
                       Dim box As Form = Nothing
                       ' A Windows Forms Timer ticks on this thread's message loop, which the
                       ' modal message box keeps pumping. After 200 ms the tick closes the newest
                       ' open form, the box.
                       Dim closer As New Timer With {.Interval = 200, .Enabled = True}
                       AddHandler closer.Tick, Sub()
                                                   box = Application.OpenForms.Cast(Of Form)().Last()
                                                   box.Close()
                                               End Sub
                       ' Ctrl+F5 is already taken under id 1, so this second registration is
                       ' refused.
                       Register(Keys.Control Or Keys.F5, 2)
                       closer.Stop()
                       Assert.IsNotType(Of Form1)(box)
                       Assert.Equal(1, Form1.ListBox1.Items.Count)
                       ' FileLog's {0:u} gives a date and a time as two tokens, followed by the
                       ' severity and the exception type.
                       Assert.Matches("^\S+ \S+ Error System.ComponentModel.Win32Exception: ", IO.File.ReadAllText(logFile).Substring(logged.Length))
                   End Sub)
    End Sub

End Class
