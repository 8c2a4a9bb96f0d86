Public Class FormTutorial

    ''' <summary>
    ''' Bound to this form's Load by the Handles clause, not by its name.
    ''' </summary>
    Private Sub FormWait_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
