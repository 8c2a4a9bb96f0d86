''' <summary>
''' A Windows Forms form whose Load event handler performs no actions.
''' </summary>
Public Class FormTutorial

    Private Sub FormTutorial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
