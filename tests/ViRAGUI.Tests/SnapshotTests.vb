Imports ViRAGUI

''' <summary>Snapshots (.vir): save, load into channel 1, remove, automatic, Ctrl+S.</summary>
Public Class SnapshotTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder is made for each test instance, because xUnit creates a new instance per
    ''' test; Dispose deletes it along with its contents.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "ViRA-Snap-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly frm As FormMain
    ''' <summary>
    ''' Each array has 2049 elements, since a VB array bound is an upper bound; only 0 to 1023 are
    ''' filled, and the rest stay 0.
    ''' </summary>
    Private ReadOnly freqs(2048) As Double
    Private ReadOnly mags(2048) As Integer

    ''' <summary>FormMain holding a spectrum as if measured, the Snapshot tab shown, saving enabled as while connected.</summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        frm = NewMainForm()
        For i As Integer = 0 To 1023
            ' Frequencies run 0, 2, …, 2046; the magnitudes wrap below 5000, so for example i =
            ' 200 gives 7400 Mod 5000 = 2400.
            freqs(i) = i * 2
            mags(i) = (i * 37) Mod 5000
        Next
        ' The form gets clones, so it holds its own arrays while the originals stay the expected
        ' values.
        SetField(frm, "FFTFrequencies", freqs.Clone())
        frm.FFTMagnitudes = CType(mags.Clone(), Integer())
        frm.modelName = "Heli"
        frm.RMS = 1.25
        SetField(frm, "unitTemperature", 23.0)
        Ctl(Of TextBox)(frm, "txbSnapshotDirectory").Text = dir
        Ctl(Of TextBox)(frm, "txbSnapshotSession").Text = "Flug"
        Ctl(Of TextBox)(frm, "txbSnapshotVariant").Text = "A"
        Dim tabs = CType(frm.Controls("tabCont"), TabControl)
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) p.Text = "Snapshot")
        ' Both buttons are enabled by hand, because no module is connected in these tests.
        Ctl(Of Button)(frm, "btnSnapshotSave").Enabled = True
        Ctl(Of Button)(frm, "btnRecord").Enabled = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The answers go to the dialogs that the save raises, and the returned list holds the messages
    ''' shown.
    ''' </summary>
    Private Function Save(ParamArray answers() As String) As List(Of String)
        Using dlg As New DialogAnswerer(answers)
            Ctl(Of Button)(frm, "btnSnapshotSave").PerformClick()
            Return dlg.Messages
        End Using
    End Function

    ''' <summary>Clicks btnLoadSnapshot1 (or of channel), answering an open dialog with file; returns the messages.</summary>
    Private Function ClickLoad1(Optional file As String = Nothing, Optional channel As Integer = 1) As List(Of String)
        ' When no file is given, the answer list is empty; that is the click that removes a loaded
        ' channel.
        Using dlg As New DialogAnswerer(If(file Is Nothing, New String() {}, New String() {file}))
            Ctl(Of Button)(frm, "btnLoadSnapshot" & channel).PerformClick()
            Return dlg.Messages
        End Using
    End Function

    ''' <summary>Writes a snapshot of model Jet into dir: 50 rows at level, 20 Hz apart; returns its path.</summary>
    Private Function FlatSnapshot(name As String, level As Integer) As String
        Dim file = Path.Combine(dir, name)
        ' Each row is 0;frequency;level, with i = 1 to 50 giving 20 to 1000 Hz; for example, i = 1
        ' at level 4000 writes 0;20;4000.
        IO.File.WriteAllLines(file, {";MODEL=Jet"}.Concat(Enumerable.Range(1, 50).Select(Function(i) "0;" & i * 20 & ";" & level)))
        Return file
    End Function

    Private Function Info1() As Object
        ' Element 1 is channel 1's info; it is returned as Object, so the tests read its fields by
        ' name through late binding.
        Return CType(GetField(frm, "snapshotInfo"), Array).GetValue(1)
    End Function

    Private Function Diagram() As SpectrumDiagram
        Return CType(GetField(frm, "FFTDiagram"), SpectrumDiagram)
    End Function

    <Fact>
    Public Sub SavedSnapshotLoadsBackIntoChannel1AndIsRemovedAgain()
        Dim saved = Save("OK")
        Dim file = Path.Combine(dir, "Flug_A.vir")
        ' The confirmation message has to name the full path of the file that was written.
        Assert.Contains(saved, Function(m) m.Contains("Snapshot wurde gespeichert") And m.Contains(file))

        Assert.Empty(ClickLoad1(file))
        For i As Integer = 0 To 1023
            Assert.Equal(mags(i), frm.ChannelMagnitudes(1, i))
            Assert.Equal(freqs(i), frm.ChannelFreqs(1, i))
        Next
        Dim info = Info1()
        ' A temperature of 23.0 is stored and read back as the text 23.
        Assert.Equal(New String() {"Heli", "Flug", "A", "23"}, New String() {info.MODELNAME, info.SESSION, info.MEASVARIANT, info.TEMPERATURE})
        Assert.Equal(1.25, CDbl(info.RMS))
        Assert.Equal("Heli - Flug (A)", Ctl(Of Label)(frm, "lblChannel1").Text)
        Assert.StartsWith(info.TIMESTAMP & " RMS:1.25", Ctl(Of Label)(frm, "lblSnapshotInfo1").Text)
        ' The button text switches between Laden and Entfernen, depending on whether the channel
        ' holds data.
        Assert.Equal("Entfernen", Ctl(Of Button)(frm, "btnLoadSnapshot1").Text)
        Assert.True(Diagram().IsChannelActive(1))

        ' With no file given, the click removes channel 1 again.
        ClickLoad1()
        Assert.Equal("Laden", Ctl(Of Button)(frm, "btnLoadSnapshot1").Text)
        Assert.Equal("-", Ctl(Of Label)(frm, "lblChannel1").Text)
        Assert.False(Diagram().IsChannelActive(1))
    End Sub

    <Fact>
    Public Sub EmptyVariantAnsweredYesNumbersTheFilesFrom0000()
        Ctl(Of TextBox)(frm, "txbSnapshotVariant").Text = ""
        ' Yes accepts numbering for the empty variant, so the first save writes 0000 and the next
        ' save writes 0001, which is also stored in the file as VARIANT.
        Save("Yes", "OK")
        Save("OK")
        Assert.True(File.Exists(Path.Combine(dir, "Flug_0000.vir")))
        Assert.Contains(";VARIANT=0001", File.ReadAllLines(Path.Combine(dir, "Flug_0001.vir")))
    End Sub

    <Fact>
    Public Sub ScreenshotOptionWritesThePngBesideTheSnapshot()
        Ctl(Of CheckBox)(frm, "cbTakeScreenshot").Checked = True
        Save("OK")
        Using png As Image = Image.FromFile(Path.Combine(dir, "Flug_A.png"))
            Dim pb = Ctl(Of PictureBox)(frm, "pbDiagram")
            ' The PNG is as wide as the diagram and as tall as the header plus the diagram
            ' together.
            Assert.Equal(New Size(pb.Width, Ctl(Of PictureBox)(frm, "pbDiagramHeader").Height + pb.Height), png.Size)
        End Using
    End Sub

    <Fact>
    Public Sub SnapshotSavedWhileRmsIsZeroLoadsAgain()
        frm.RMS = 0
        Save("OK")
        Assert.Empty(ClickLoad1(Path.Combine(dir, "Flug_A.vir")))
        Assert.Equal(0.0, CDbl(Info1().RMS))
        Assert.Equal("Entfernen", Ctl(Of Button)(frm, "btnLoadSnapshot1").Text)
    End Sub

    <Fact>
    Public Sub ParserMatchesKeysByPrefixSkipsCommentsAndStopsAtFreq()
        Dim file = Path.Combine(dir, "hand.vir")
        ' Keys match by prefix, so SESSIONNAME fills SESSION and 21C gives 21; after ;FREQ no row
        ' is read, so the third magnitude stays 0 and the 9 is never stored.
        IO.File.WriteAllLines(file, {";MODEL=Jet", ";SESSIONNAME=Platz", ";SENSOR=ACC", ";TEMPERATURE=21C", "0;100;5", "0;200;7", ";FREQ", "0;300;9"})
        Assert.Empty(ClickLoad1(file))
        Dim info = Info1()
        Assert.Equal(New String() {"Jet", "Platz", "21"}, New String() {info.MODELNAME, info.SESSION, info.TEMPERATURE})
        Assert.Equal(New Integer() {5, 7, 0}, New Integer() {frm.ChannelMagnitudes(1, 0), frm.ChannelMagnitudes(1, 1), frm.ChannelMagnitudes(1, 2)})
    End Sub

    <Fact>
    Public Sub EmptyDirectoryAnsweredYesSavesIntoAFolderNamedAfterTheModel()
        Dim docs As String = FileIO.SpecialDirectories.MyDocuments
        ' A unique model name means the folder cannot already exist, so creating it is part of the
        ' test.
        frm.modelName = "ViraTest" & Guid.NewGuid().ToString("N")
        Ctl(Of TextBox)(frm, "txbSnapshotDirectory").Text = ""
        Try
            Dim messages = Save("Yes", "Yes", "OK") ' the model's folder, create it, saved
            Assert.True(File.Exists(Path.Combine(docs, frm.modelName, "Flug_A.vir")), String.Join(vbLf, messages))
        Finally
            If Directory.Exists(Path.Combine(docs, frm.modelName)) Then Directory.Delete(Path.Combine(docs, frm.modelName), True)
            Dim placeholder As String = Path.Combine(docs, "%ModelName%")
            ' A folder literally named %ModelName% is deleted only when it is empty, so one that
            ' has content stays in place.
            If Directory.Exists(placeholder) AndAlso Not Directory.EnumerateFileSystemEntries(placeholder).Any() Then Directory.Delete(placeholder)
        End Try
    End Sub

    <Fact>
    Public Sub BadDataLineIsRefusedNamingItsLineIndex()
        Dim file = Path.Combine(dir, "bad.vir")
        IO.File.WriteAllLines(file, {";MODEL=Jet", "0;100;5", "0;abc;7"})
        Dim messages = ClickLoad1(file)
        ' The index counts from 0 and includes the MODEL line, so 0;abc;7, the third line, is
        ' Zeile 2.
        Assert.Contains(messages, Function(m) m.StartsWith("Snapshot Verarbeitung:") And m.Contains("Zeile 2"))
        Assert.Equal("Laden", Ctl(Of Button)(frm, "btnLoadSnapshot1").Text)
        ' A refused file leaves the channel unloaded and not drawn.
        Assert.False(Diagram().IsChannelActive(1))
    End Sub

    <Fact>
    Public Sub SnapshotModeLastsWhileAChannelHoldsDataAlsoAfterARefusedFile()
        Save("OK")
        Assert.True(File.Exists(Path.Combine(dir, "Flug_A.vir")))
        ClickLoad1(Path.Combine(dir, "Flug_A.vir"))
        Dim bad = Path.Combine(dir, "bad.vir")
        IO.File.WriteAllLines(bad, {";MODEL=Jet", "0;abc;7"})
        ' The bad file goes to channel 2, while channel 1 keeps the good snapshot.
        ClickLoad1(bad, 2)
        ' Snapshot mode lasts because channel 1 still holds data after channel 2's refusal.
        Assert.True(frm.IsSnapshotMode)
        Assert.True(Ctl(Of CheckBox)(frm, "cbShowHz").Enabled)
        ClickLoad1() ' removes channel 1
        Assert.False(frm.IsSnapshotMode)
        Assert.False(Ctl(Of CheckBox)(frm, "cbShowHz").Enabled)
    End Sub

    <Fact>
    Public Sub CursorReadoutOfflineShowsTheNearestPointOfTheSnapshotCurve()
        ClickLoad1(FlatSnapshot("flat.vir", 4000))
        For Each x In {100, 101, 102, 103}
            Invoke(frm, "pbDiagram_MouseMove", frm, New MouseEventArgs(MouseButtons.None, 0, x, 50, 0))
            ' The points x = 100 to 103 all give the same readout on the flat curve, and its level
            ' of 4000 shows as 4 in the label.
            Assert.EndsWith("  4  ", Ctl(Of Label)(frm, "lblCursorInfo").Text)
        Next
    End Sub

    <Fact>
    Public Sub CursorReadoutOfflineReadsTheLastLoadedChannelWhileItIsDrawnElseTheFirstDrawn()
        For ch = 1 To 2
            ' Channel 1 is flat at 2000 and channel 2 is flat at 4000.
            ClickLoad1(FlatSnapshot("flat" & ch & ".vir", ch * 2000), ch)
        Next
        Dim readout = Function()
                          Invoke(frm, "pbDiagram_MouseMove", frm, New MouseEventArgs(MouseButtons.None, 0, 100, 50, 0))
                          Return Ctl(Of Label)(frm, "lblCursorInfo").Text
                      End Function
        ' Channel 2 is the last loaded, so it is read and gives 4; once it is hidden, channel 1
        ' gives 2.
        Assert.EndsWith("  4  ", readout())
        Ctl(Of CheckBox)(frm, "cbChannel2").Checked = False
        Assert.EndsWith("  2  ", readout())
        ' with no channel drawn, the last live frame from before the stop gives no amplitude
        Diagram().setRawData(freqs, mags, 512, 60, 1, 0)
        Ctl(Of CheckBox)(frm, "cbChannel1").Checked = False
        Assert.EndsWith("UpM    ", readout())
    End Sub

    <Fact>
    Public Sub NewScopeIsDrawnOfflineAtOnce()
        Cursor.Position = Point.Empty ' off the diagram, whose mouse moves redraw it
        Ctl(Of ComboBox)(frm, "cbUnit").SelectedIndex = 0 ' Hz
        Dim nud = Ctl(Of NumericUpDown)(frm, "nudScopeMax")
        nud.Value = 1000
        ClickLoad1(FlatSnapshot("flat.vir", 4000))
        ' This waits up to 2 s for the form to finish its pending redraw after the load.
        Assert.True(WaitFor(Function() Not frm.HasSomethingChanged, 2))
        ' The scope value 1000 gives a maxVisibleX of 60000, and below, 500 gives 30000.
        Assert.Equal(60000, Diagram().Scope.maxVisibleX)
        nud.Value = 500
        Assert.True(WaitFor(Function() Diagram().Scope.maxVisibleX = 30000, 2))
    End Sub

    <Fact>
    Public Sub AutomaticModeSavesSilentlyOverwritingAndStopsWhenTheUserCancels()
        Dim record = Ctl(Of Button)(frm, "btnRecord")
        record.PerformClick()
        Assert.True(frm.bolSnapshotAutomatic)
        ' The record button turns red while automatic mode is on.
        Assert.Equal(Color.Red, record.BackColor)

        Assert.Empty(Save())
        Assert.Empty(Save()) ' the same file again: no overwrite question, no confirmation
        Assert.True(File.Exists(Path.Combine(dir, "Flug_A.vir")))

        Ctl(Of TextBox)(frm, "txbSnapshotSession").Text = ""
        Save("No") ' no session name: the user declines the model name
        ' Declining the model name ends automatic mode and clears the red marker.
        Assert.False(frm.bolSnapshotAutomatic)
        Assert.NotEqual(Color.Red, record.BackColor)
    End Sub

    <Fact>
    Public Sub CtrlSSavesWhileTheSaveButtonIsEnabledWhicheverTabIsShown()
        Dim ctrlS As New KeyEventArgs(Keys.Control Or Keys.S)
        ' Tab 0 is selected, not the Snapshot tab, to show that the shortcut does not depend on
        ' the shown tab.
        CType(frm.Controls("tabCont"), TabControl).SelectedIndex = 0
        Ctl(Of Button)(frm, "btnSnapshotSave").Enabled = False
        Using New DialogAnswerer("OK")
            Invoke(frm, "FormMain_KeyDown", frm, ctrlS)
        End Using
        ' With the save button disabled, Ctrl+S writes nothing.
        Assert.False(File.Exists(Path.Combine(dir, "Flug_A.vir")))

        Ctl(Of Button)(frm, "btnSnapshotSave").Enabled = True
        Using dlg As New DialogAnswerer("OK")
            Invoke(frm, "FormMain_KeyDown", frm, ctrlS)
            Assert.Contains(dlg.Messages, Function(m) m.Contains("Snapshot wurde gespeichert"))
        End Using
        Assert.True(File.Exists(Path.Combine(dir, "Flug_A.vir")))
    End Sub

End Class
