Public Class Form2
    Private appConfig As AppConfig
    ''' <summary>
    ''' Relative path, so it resolves against the process's current directory, not the executable's
    ''' folder.
    ''' </summary>
    Private configFilePath As String = "config.json"

    Public Sub New(config As AppConfig)
        InitializeComponent()
        appConfig = config
    End Sub

    ''' <summary>
    ''' The constructor's config must not be Nothing, since loading reads it straight into the
    ''' boxes.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cargar los datos de configuración en los controles del formulario
        txtMySQLServer.Text = appConfig.MySQLServer
        txtMySQLDatabase.Text = appConfig.MySQLDatabase
        txtMySQLUser.Text = appConfig.MySQLUser
        txtMySQLPassword.Text = appConfig.MySQLPassword
    End Sub

    ''' <summary>
    ''' Fields are copied before SaveConfig so the file gets the new values; the modal message
    ''' delays closing until dismissed.
    ''' </summary>
    Private Sub btnGuardarMySQL_Click(sender As Object, e As EventArgs) Handles btnGuardarMySQL.Click
        ' Guardar los datos en el objeto de configuración
        appConfig.MySQLServer = txtMySQLServer.Text
        appConfig.MySQLDatabase = txtMySQLDatabase.Text
        appConfig.MySQLUser = txtMySQLUser.Text
        appConfig.MySQLPassword = txtMySQLPassword.Text

        ' Guardar los datos en el archivo json
        appConfig.SaveConfig(configFilePath)

        ' Mostrará mensaje al usuario
        MessageBox.Show("Configuración MySQL guardada correctamente.", "Guardar Configuración", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Cerrar de manera automática la ventana de configuración
        Me.Close()
    End Sub
End Class
