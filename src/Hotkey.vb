''' <summary>
''' A hotkey: its id and its key data, the key code ORed with the Control, Shift and Alt bits.
''' </summary>
Public Class Hotkey

    Public Sub New(ByVal id As Integer, ByVal data As Keys)
        Me.Id = id
        Me.Data = data
    End Sub

    Public Property Id As Integer

    Public Property Data As Keys

    Public ReadOnly Property Control As Boolean
        Get
            Return (Data And Keys.Control) = Keys.Control
        End Get
    End Property

    Public ReadOnly Property Shift As Boolean
        Get
            Return (Data And Keys.Shift) = Keys.Shift
        End Get
    End Property

    Public ReadOnly Property Alt As Boolean
        Get
            Return (Data And Keys.Alt) = Keys.Alt
        End Get
    End Property

    Public ReadOnly Property Key As Keys
        Get
            Return Data And Keys.KeyCode
        End Get
    End Property

    ''' <summary>
    ''' The modifiers and the key, for example Ctrl+Shift+F5.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim text As String = String.Empty
        If Control Then text &= "Ctrl+"
        If Shift Then text &= "Shift+"
        If Alt Then text &= "Alt+"
        Return text & Key.ToString()
    End Function

End Class

''' <summary>
''' Raised by HotkeyManager with the registered Hotkey that was pressed.
''' </summary>
Public Class HotkeyEventArgs
    Inherits EventArgs

    Public Sub New(ByVal hotkey As Hotkey)
        Me.Hotkey = hotkey
    End Sub

    Public ReadOnly Property Hotkey As Hotkey

End Class
