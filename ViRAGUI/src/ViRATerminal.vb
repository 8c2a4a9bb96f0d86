''' <summary>
''' The terminal window: lines exchanged with the ViRA module, and a command line whose Enter
''' sends the typed command.
''' </summary>
Public Class ViRATerminal

    Private Sub txbTerminalCmd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txbTerminalCmd.KeyDown
        If e.KeyCode = Keys.Enter And txbTerminalCmd.Text <> "" Then
            FormMain.sendViRAcommand(txbTerminalCmd.Text)
            e.SuppressKeyPress = True
        End If
    End Sub

End Class
