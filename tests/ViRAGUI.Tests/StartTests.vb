Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithItsTitleAndTabs()
        Dim frm = NewMainForm()
        Try
            Assert.StartsWith("ViRAGUI Industry V1.5.1 - ", frm.Text)
            Assert.Equal(6, CType(frm.Controls("tabCont"), TabControl).TabPages.Count)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
