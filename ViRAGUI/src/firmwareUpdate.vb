''' <summary>
''' Progress window of the firmware update: btnFirmwareUpdate_Click lists its steps in lbInfo.
''' </summary>
Public Class firmwareUpdate
End Class
