Imports ViRA_Serializer.BinarySerialization
Imports System.IO
Imports ViRA_Serializer
Public Class FormDocViRA

    ''' <summary>
    ''' Every deserialized entry; both combo boxes and the detail text boxes are filled from it.
    ''' </summary>
    Private lstCS As New List(Of causeInfo)
    ''' <summary>
    ''' Distinct Typ values in first-seen order, so categories are not listed twice.
    ''' </summary>
    Private lstCategorie As New List(Of String)
    Private intTotalCS As Integer = 0
    Private intCurrentCS As Integer = 0

    ''' <summary>
    ''' Full scan counting entries whose Typ equals the category; three "A" entries and one "B" give
    ''' 3 for "A" and 0 for an unknown category.
    ''' </summary>
    Private Function getNumberOfCS(ByVal strCategorie As String) As Integer

        getNumberOfCS = 0

        For Each itrCS As causeInfo In lstCS

            If itrCS.Typ = strCategorie Then

                getNumberOfCS += 1
            End If

        Next

        Return getNumberOfCS

    End Function

    ''' <summary>
    ''' Loading the documentation details
    ''' </summary>
    Private Sub FormDocViRA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'searching for *.bin files in ViRA AppPath
        Dim strPath As String = Application.LocalUserAppDataPath
        ' Only the top level of the per-user application data folder is searched for .bin files.
        Dim astrFiles() As String = System.IO.Directory.GetFiles(strPath, "*.bin")

        'loading files
        For Each itrFile As String In astrFiles

            'deserialize object
            Dim info As causeInfo = BinarySerialization.DeserializeObject(itrFile)

            'add object
            lstCS.Add(info)
            If lstCategorie.Contains(info.Typ) = False Then

                lstCategorie.Add(info.Typ)

            End If

            ' Breaks into an attached debugger when an entry has no category; without a debugger
            ' nothing happens.
            If info.Typ = "" AndAlso Debugger.IsAttached Then

                Stop
            End If

            Debug.Print(itrFile)
        Next

        'fill combobox
        If lstCS.Count > 0 Then

            For Each itrItm As String In lstCategorie

                cbCategorie.Items.Add(itrItm)
            Next

            ' Setting Text raises cbCategorie.TextChanged, which fills the description list for
            ' the first category.
            cbCategorie.Text = cbCategorie.Items(0)

        Else

            ' With no entries the form shows a German not-found message and closes itself.
            MessageBox.Show("DOC ViRA Dateien nicht gefunden!")
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Copies details, cause and remedy from the first entry whose Beschreibung equals the
    ''' description box text; with no match the text boxes keep their old contents.
    ''' </summary>
    Private Sub updateCSNavigation()

        For Each itrInfo As causeInfo In lstCS

            If itrInfo.Beschreibung = cbDescription.Text Then

                txbDescriptionDetailed.Text = itrInfo.Details
                txbReason.Text = itrInfo.Ursache
                txbSolution.Text = itrInfo.Abhilfe

                Exit For
            End If

        Next

    End Sub

    Private Sub hsbNavigation_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
       
    End Sub

    Private Sub cbCategorie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCategorie.SelectedIndexChanged

     
        updateCSNavigation()
    End Sub

    Private Sub fillCb()
         cbDescription.Items.Clear()

            For Each itrCS As causeInfo In lstCS

                If itrCS.Typ = cbCategorie.Text Then

                    cbDescription.Items.Add(itrCS.Beschreibung)

                End If

            Next

    End Sub

    ''' <summary>
    ''' Rebuilds the description list for the chosen category and, if no description is selected
    ''' yet, selects the first one, whose TextChanged then fills the detail boxes.
    ''' </summary>
    Private Sub cbCategorie_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCategorie.TextChanged, cbCategorie.SelectedIndexChanged



        If cbCategorie.Text = "" Then

            Exit Sub
        End If

        fillCb()


        If cbDescription.Text = "" Then

            cbDescription.Text = cbDescription.Items(0)
        End If



    End Sub

    Private Sub cbDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDescription.TextChanged, cbDescription.SelectedIndexChanged
        updateCSNavigation()
    End Sub
End Class
