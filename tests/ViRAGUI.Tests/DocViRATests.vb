Imports ViRA_Serializer
Imports ViRAGUI

''' <summary>DOC ViRA shows the records the library wrote into Application.LocalUserAppDataPath.</summary>
Public Class DocViRATests
    Implements IDisposable

    ''' <summary>
    ''' A random prefix marks the records this test instance writes, so Dispose deletes only those.
    ''' </summary>
    Private ReadOnly prefix As String = "test-" & Guid.NewGuid().ToString("N") & "-"

    Private Sub Write(name As String, typ As String, beschreibung As String)
        Dim rec As New causeInfo(beschreibung, typ, beschreibung & " Details", beschreibung & " Ursache", beschreibung & " Abhilfe", Nothing)
        ' Each record goes into the directory the program searches, one .bin file per record, with
        ' details, cause and solution derived from the description so the texts can be checked.
        BinarySerialization.SerializeObject(rec, Path.Combine(Application.LocalUserAppDataPath, prefix & name & ".bin"))
    End Sub

    ''' <summary>
    ''' xUnit disposes the class after each test, which removes the records that test wrote.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As String In Directory.GetFiles(Application.LocalUserAppDataPath, prefix & "*.bin")
            File.Delete(f)
        Next
    End Sub

    Private Shared Function Items(cb As ComboBox) As String()
        ' Items are sorted, since the program's order is not part of what is checked.
        Return cb.Items.Cast(Of String)().OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub RecordsShowByCategoryAndDescription()
        Write("1", "Motor", "Brummen")
        Write("2", "Motor", "Pfeifen")
        Write("3", "Rotor", "Flattern")
        Dim frm = NewMainForm()
        Dim doc As FormDocViRA = Nothing
        Try
            Ctl(Of Button)(frm, "btnDOCViRA").PerformClick()
            ' The program shows the default instance of FormDocViRA, so the test finds the window
            ' there.
            doc = ViRAGUI.My.MyProject.Forms.FormDocViRA
            Assert.True(doc.Visible)
            Assert.Equal(New String() {"Motor", "Rotor"}, Items(doc.cbCategorie))
            ' It opens on the first category's first description and its texts.
            Assert.Equal(doc.cbCategorie.Items(0), doc.cbCategorie.Text)
            Assert.Equal(doc.cbDescription.Items(0), doc.cbDescription.Text)
            Assert.Equal(doc.cbDescription.Text & " Ursache", doc.txbReason.Text)

            doc.cbCategorie.SelectedItem = "Motor"
            Assert.Equal(New String() {"Brummen", "Pfeifen"}, Items(doc.cbDescription))
            doc.cbDescription.SelectedItem = "Pfeifen"
            Assert.Equal(New String() {"Pfeifen Details", "Pfeifen Ursache", "Pfeifen Abhilfe"},
                         New String() {doc.txbDescriptionDetailed.Text, doc.txbReason.Text, doc.txbSolution.Text})

            ' Another category shows its own first description, not the one chosen before.
            doc.cbCategorie.SelectedItem = "Rotor"
            Assert.Equal(New String() {"Flattern"}, Items(doc.cbDescription))
            Assert.Equal("Flattern", doc.cbDescription.Text)
            Assert.Equal("Flattern Ursache", doc.txbReason.Text)
        Finally
            doc?.Close()
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WithoutRecordsItSaysSoAndCloses()
        ' No .bin file at all may exist beforehand, so leftovers from other tests or runs would
        ' fail this test.
        Assert.Empty(Directory.GetFiles(Application.LocalUserAppDataPath, "*.bin"))
        Dim doc As New FormDocViRA()
        Using dlg As New DialogAnswerer()
            doc.Show()
            ' The message and the closing of the window both happen during Load, so the test waits
            ' for both, up to 5 s.
            WaitFor(Function() dlg.Messages.Count > 0 And Not doc.Visible, 5)
            Assert.Equal(New String() {": DOC ViRA Dateien nicht gefunden!"}, dlg.Messages.ToArray())
        End Using
        Assert.False(doc.Visible)
        doc.Dispose() ' Mono keeps a form closed during Load in OpenForms, hidden
    End Sub

End Class
