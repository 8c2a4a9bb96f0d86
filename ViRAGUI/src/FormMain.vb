#Region "Imports"

Imports System.Threading
Imports System.IO.Ports
Imports System.Enum
Imports System.Net
Imports ViRA_Serializer
Imports System.Threading.Thread
Imports System.ComponentModel

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "*** delegate handlers ***"
#End Region

#Region "*** Constants ***"
    ''' <summary>
    ''' SAMPLE_THREAD and DRAW_THREAD both equal 0, so a comparison against one also matches the
    ''' other. Only MAIN_THREAD has a distinct value.
    ''' </summary>
    Private Const SAMPLE_THREAD As Integer = 0
    Private Const DRAW_THREAD As Integer = 0
    Private Const MAIN_THREAD As Integer = 1
#End Region

#Region "*** Private Variables ***"

#Region "Main Form Initialization"
#End Region

#Region "Webclient Variables"
#End Region

#Region "Start GUI Form"
    Private BT As OptionKey
    Private USB As OptionKey
    Private HoTT As OptionKey
    Private SD As OptionKey
    Private DEL As OptionKey
#End Region

#Region "Main GUI Form"

    ''' <summary>
    ''' Controls of this form may only be touched from the UI thread that created them, so any work
    ''' on this thread that updates the display must go through Invoke or BeginInvoke.
    ''' </summary>
    Private SerialCOMTask As Thread
    ''' <summary>
    ''' SerialPort raises DataReceived and ErrorReceived on a thread-pool thread, not on the UI
    ''' thread.
    ''' </summary>
    Private SerialPortViRA As SerialPort
    ''' <summary>
    ''' A Const is fixed at compile time, so this stays 512 whatever value FFT_SIZE takes at run
    ''' time.
    ''' </summary>
    Private Const FFT_SIZE_RESULT As Integer = 512

    Private FFTDiagram As SpectrumDiagram

    'Options sends to ViRA Arduino Software Firmware

    'Options ViRA LIVE data 

    'receive data from ViRA AVERAGE values

    'Receive data from ViRA MAXIMUM values

    Private intHeadRPM As Integer
    Private intTailRPM As Integer
    Private intMiscRPM As Integer
    Private intEngineRPM As Integer

#End Region

#Region "Form Options"

#End Region

#Region "Harmonics Masking"
    Private BitmapFFTDiagram As Bitmap
    Private BitmapDiagramHeader As Bitmap
    ''' <summary>
    ''' Graphics and Bitmap both hold GDI+ handles. Dispose a Graphics that draws on a Bitmap before
    ''' disposing or replacing that Bitmap.
    ''' </summary>
    Private gr As Graphics
#End Region

#End Region

#Region "*** Class Variables ***"
#End Region

#Region "*** Controls ***"
    ''' <summary>
    ''' Container for non-visual components. Disposing it disposes everything added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnResetColor As System.Windows.Forms.Button
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents cbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents cbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents lblDebug As System.Windows.Forms.Label
#End Region

End Class
