''' <summary>
''' The main window. Its ToolStripLabel1 opens Form1 and hides this window, the mirror of Form1's
''' Button1_Click; Form1 clicks it too when a hotkey is pressed.
''' </summary>
Public Class aim

    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click
        Form1.Show()
        Me.Hide()
    End Sub

End Class
