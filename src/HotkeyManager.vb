''' <summary>
''' Registers global hotkeys through user32.dll for a window of the form's, which receives
''' WM_HOTKEY, and raises HotkeyPressed with the Hotkey registered under the pressed id.
''' </summary>
Public Class HotkeyManager
    Inherits NativeWindow
    Implements IDisposable

    Private Const WM_HOTKEY As Integer = &H312
    Private Const MOD_ALT As Integer = 1
    Private Const MOD_CONTROL As Integer = 2
    Private Const MOD_SHIFT As Integer = 4

    Private Declare Function RegisterHotKey Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
    Private Declare Function UnregisterHotKey Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal id As Integer) As Boolean

    Private ReadOnly hotkeys As New Dictionary(Of Integer, Hotkey)

    Public Event HotkeyPressed(ByVal sender As Object, ByVal e As HotkeyEventArgs)

    Public Sub New(ByVal form As Form)
        ' The form owns the window and destroys it with its own; Mono's NativeWindow needs a Caption.
        Me.CreateHandle(New CreateParams() With {.Caption = form.Name, .Parent = form.Handle})
    End Sub

    ''' <summary>
    ''' Registers the hotkey and keeps it by its Id; a refusal throws when throwOnError is set.
    ''' </summary>
    Public Function RegisterHotKey(ByVal hotkey As Hotkey, ByVal throwOnError As Boolean) As Boolean
        Dim modifiers As Integer = 0
        If hotkey.Alt Then modifiers = modifiers Or MOD_ALT
        If hotkey.Control Then modifiers = modifiers Or MOD_CONTROL
        If hotkey.Shift Then modifiers = modifiers Or MOD_SHIFT
        If Not Check(RegisterHotKey(Me.Handle, hotkey.Id, modifiers, hotkey.Key), throwOnError) Then Return False
        hotkeys(hotkey.Id) = hotkey
        Return True
    End Function

    ''' <summary>
    ''' Unregisters the id; an id that isn't registered is a refusal.
    ''' </summary>
    Public Function UnregisterHotKey(ByVal id As Integer, ByVal throwOnError As Boolean) As Boolean
        If Not Check(UnregisterHotKey(Me.Handle, id), throwOnError) Then Return False
        hotkeys.Remove(id)
        Return True
    End Function

    ''' <summary>
    ''' Unregisters what is registered under hotkey.Id, registers hotkey with its Data, and returns
    ''' the Hotkey that was registered under that Id.
    ''' </summary>
    Public Function Replace(ByVal hotkey As Hotkey, ByVal throwOnError As Boolean) As Hotkey
        Dim old As Hotkey = Nothing
        hotkeys.TryGetValue(hotkey.Id, old)
        UnregisterHotKey(hotkey.Id, throwOnError)
        Try
            RegisterHotKey(hotkey, throwOnError)
        Catch When old IsNot Nothing
            ' The old keys stay registered when the new ones are refused.
            RegisterHotKey(old, False)
            Throw
        End Try
        Return old
    End Function

    Private Shared Function Check(ByVal succeeded As Boolean, ByVal throwOnError As Boolean) As Boolean
        If Not succeeded AndAlso throwOnError Then Throw New Win32Exception(Marshal.GetLastWin32Error())
        Return succeeded
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim hotkey As Hotkey = Nothing
        If m.Msg = WM_HOTKEY AndAlso hotkeys.TryGetValue(m.WParam.ToInt32(), hotkey) Then
            RaiseEvent HotkeyPressed(Me, New HotkeyEventArgs(hotkey))
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Unregisters every hotkey still registered and lets go of the window, which goes with the form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each id As Integer In hotkeys.Keys.ToArray()
            UnregisterHotKey(id, False)
        Next
        Me.ReleaseHandle()
    End Sub

End Class
