' Holds the SMTP, ping, alert, MySQL and device settings and stores them as indented JSON through
' Newtonsoft.Json. LoadConfig reads the file when it exists and otherwise returns built-in
' defaults without writing them, while SaveConfig writes every public property back out.
Imports System.IO
Imports Newtonsoft.Json

Public Class AppConfig
    Public Property SMTPServer As String
    Public Property SMTPPort As Integer
    Public Property SMTPUser As String
    Public Property SMTPPassword As String
    Public Property EnableSSL As Boolean

    Public Property PingInterval As Integer ' En milisegundos
    Public Property PingRetries As Integer

    Public Property AlertEmail As String
    Public Property SendAlerts As Boolean

    ' ===============================
    ' ✅ Configuración de MySQL
    ' ===============================
    Public Property MySQLServer As String
    Public Property MySQLDatabase As String
    Public Property MySQLUser As String
    Public Property MySQLPassword As String
    Public Property GuardarEnMySQL As Boolean

    ''' <summary>
    ''' A loaded file without a Devices key leaves this Nothing; only the default branch supplies an
    ''' empty list.
    ''' </summary>
    Public Property Devices As List(Of Device) ' Lista de dispositivos a monitorear

    ' ===============================
    ' ✅ Guardar Configuración
    ' ===============================
    Public Sub SaveConfig(filePath As String)
        ' Both passwords are serialized along with everything else, and WriteAllText replaces any
        ' existing file.
        Dim json = JsonConvert.SerializeObject(Me, Formatting.Indented)
        File.WriteAllText(filePath, json)
    End Sub

    ' ===============================
    ' ✅ Cargar Configuración
    ' ===============================
    Public Shared Function LoadConfig(filePath As String) As AppConfig
        ' The defaults are never saved here, so the file appears only after SaveConfig runs.
        If File.Exists(filePath) Then
            Dim json = File.ReadAllText(filePath)
            ' Keys missing from the JSON keep type defaults (Nothing, 0, False), not the Else
            ' values; a file holding only PingRetries gives PingInterval 0.
            Return JsonConvert.DeserializeObject(Of AppConfig)(json)
        Else
            ' Configuración por Defecto
            Return New AppConfig With {
                .SMTPServer = "smtp.example.com",
                .SMTPPort = 587,
                .SMTPUser = "user@example.com",
                .SMTPPassword = "password",
                .EnableSSL = True,
                .PingInterval = 1000,
                .PingRetries = 3,
                .AlertEmail = "alert@example.com",
                .SendAlerts = False,
                .MySQLServer = "localhost",
                .MySQLDatabase = "mi_base_de_datos",
                .MySQLUser = "root",
                .MySQLPassword = "password",
                .GuardarEnMySQL = False,
                .Devices = New List(Of Device)() ' Lista vacía por defecto
            }
        End If
    End Function
End Class
