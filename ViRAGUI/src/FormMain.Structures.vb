' Declares nested value types of the main form: a snapshot record, an option entry and a
' parameterless delegate; no code here fills or calls them.
Imports System.Threading.Thread

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Structure ViRASnapshot
        Dim SENSOR As String
        Dim SAMPLERATE As String
        Dim SESSION As String
        Dim MEASVARIANT As String
        Dim MODELNAME As String
        Dim TEMPERATURE As String
        Dim TIMESTAMP As String
        Dim AXIS As String
        ''' <summary>
        ''' Only RMS is numeric; every other snapshot field is held as text.
        ''' </summary>
        Dim RMS As Double
        Dim MAINRATIO As String
        Dim TAILRATIO As String
        Dim RPMRANGE As String
    End Structure

    Structure OptionKey
        Dim keycode As String
        Dim name As String
        Dim num As Short
    End Structure


    Private Delegate Sub TestDelegate()

End Class
