''' <summary>Ajustes de la base de datos: Form2 on Form1's settings.</summary>
Public Class SettingsWindowTests
    <Fact>
    Public Sub DatabaseSettings_ShowTheSchema_AndSaveWithTheOtherSettings()
        Using form = OpenForm1(ConfigWith("10.0.0.1", "router"))
            ' Button1 opens the database settings as a modal window, which Answering closes after
            ' recording its caption.
            Assert.Equal({":: Configuración de acceso a la Base de datos MariaDB :."}, Answering({}, Sub() form.Button1.PerformClick()))

            ' This Form2 is built on the same AppConfig instance that Form1 keeps in appConfig.
            ' Saving therefore writes that whole object, including its device list.
            Using settings As New Form2(CType(PrivateField(form, "appConfig"), AppConfig))
                settings.Show()
                Assert.Contains("CREATE TABLE IF NOT EXISTS historial_fallos", settings.TextBox1.Text)
                Assert.Contains("CREATE TABLE IF NOT EXISTS historial_aciertos", settings.TextBox1.Text)
                ' With no database name configured, the default name is shown.
                Assert.Equal("mi_base_de_datos", settings.txtMySQLDatabase.Text)
                settings.txtMySQLServer.Text = "127.0.0.1"
                settings.txtMySQLDatabase.Text = "pingmonitor"

                Assert.Equal({"Guardar Configuración"}, Answering({}, Sub() settings.btnGuardarMySQL.PerformClick()))

                Dim saved = AppConfig.LoadConfig("config.json")
                Assert.Equal("127.0.0.1", saved.MySQLServer)
                Assert.Equal("pingmonitor", saved.MySQLDatabase)
                Assert.Equal("10.0.0.1", saved.Devices.Single().IP)
                ' Saving is expected to hide the window as well.
                Assert.False(settings.Visible)
            End Using
        End Using
    End Sub
End Class
