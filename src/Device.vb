''' <summary>
''' Address and display name of one monitored device in AppConfig.Devices.
''' </summary>
Public Class Device
    Public Property IP As String
    Public Property Name As String
End Class
