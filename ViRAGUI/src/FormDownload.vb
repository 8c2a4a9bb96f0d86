''' <summary>
''' Tracks whether a download was cancelled through shared FormMain flags: loading clears
''' IsDownloadCanceled, and closing the window sets it unless FormMain has flagged
''' IsRegularAppClose.
''' </summary>
Public Class FormDownload

    Private Sub FormDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'initialization
        FormMain.IsDownloadCanceled = False

    End Sub

    Private Sub FormDownload_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'download cancled, closing Windows
        If FormMain.IsRegularAppClose = False Then

            FormMain.IsDownloadCanceled = True

        End If
    End Sub
End Class
