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

    <Fact>
    Public Sub SettingsSavedAtCloseAreLoadedAtStart()
        Dim frm = NewMainForm()
        Ctl(Of CheckBox)(frm, "cbShowRPM").Checked = False
        Ctl(Of TextBox)(frm, "txbSnapshotVariant").Text = "Probe"
        ' Closing the window saves the settings, and the next window reads them at start.
        frm.Close()
        frm = NewMainForm()
        Try
            Assert.False(Ctl(Of CheckBox)(frm, "cbShowRPM").Checked)
            Assert.Equal("Probe", Ctl(Of TextBox)(frm, "txbSnapshotVariant").Text)
        Finally
            frm.Close()
            ' These are the values the checks above change, so later tests start from the checkbox
            ' set and an empty variant.
            ViRAGUI.My.MySettings.Default.bolShowRPM = True
            ViRAGUI.My.MySettings.Default.strSnapshotVariant = ""
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheWindowWhileConnectedEndsTheProgram()
        Using m As New ViRAModule()
            Dim frm = NewMainForm()
            Dim cb = Ctl(Of ComboBox)(frm, "cbCOMPorts")
            cb.Items.Add(m.LinkPath)
            cb.Text = m.LinkPath
            Dim timedOut As Boolean = False
            ' Application.Run returns once this context's main form closes, so a successful close
            ' ends the loop.
            Dim ctx As New ApplicationContext(frm)
            Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
            Dim dtEnd As DateTime = DateTime.Now.AddSeconds(20)
            AddHandler tmr.Tick,
                Sub()
                    ' The window closes only after the connection is up and a model name has been
                    ' read.
                    If frm.IsViRAConnected And frm.modelName = "Modell 0" And Not frm.IsDisposed Then frm.Close()
                    If DateTime.Now > dtEnd Then
                        timedOut = True
                        tmr.Stop()
                        ' the window's handle is gone, so the quit message goes to no form
                        ctx.MainForm = Nothing
                        Application.ExitThread()
                    End If
                End Sub
            tmr.Start()
            ' The click is queued so that it runs inside Application.Run's message loop.
            frm.BeginInvoke(New Action(Sub() Press(frm, "btnStart")))
            Application.Run(ctx)
            tmr.Dispose()
            ' timedOut becomes true only when twenty seconds pass before the window closes.
            Assert.False(timedOut)
            Assert.True(frm.IsDisposed)
        End Using
    End Sub

End Class
