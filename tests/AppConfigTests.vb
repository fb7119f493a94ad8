Imports System.IO

Public Class AppConfigTests
    <Fact>
    Public Sub LoadConfig_WithoutFile_GivesTheDefaults()
        ' The path points into a fresh, empty folder, so no config file exists there and
        ' LoadConfig must return the built-in defaults.
        Dim config = AppConfig.LoadConfig(Path.Combine(NewFolder(), "config.json"))

        Assert.Equal("smtp.example.com", config.SMTPServer)
        Assert.Equal(587, config.SMTPPort)
        Assert.Equal(1000, config.PingInterval)
        Assert.Equal(3, config.PingRetries)
        Assert.False(config.SendAlerts)
        Assert.False(config.GuardarEnMySQL)
        Assert.Empty(config.Devices)
        ' NewFolder also made that folder the current directory, so this checks that loading a
        ' missing file did not create it.
        Assert.False(File.Exists("config.json"))
    End Sub

    <Fact>
    Public Sub SaveConfig_ThenLoadConfig_KeepsEverySetting()
        Dim config = ConfigWith("10.0.0.1", "router")
        config.SMTPPort = 2525
        config.SendAlerts = True
        config.MySQLDatabase = "pingmonitor"
        config.PingInterval = 42
        Dim file = Path.Combine(NewFolder(), "config.json")

        config.SaveConfig(file)
        Dim loaded = AppConfig.LoadConfig(file)

        Assert.Equal(2525, loaded.SMTPPort)
        Assert.True(loaded.SendAlerts)
        Assert.Equal("pingmonitor", loaded.MySQLDatabase)
        Assert.Equal(42, loaded.PingInterval)
        Assert.Equal("10.0.0.1 router", String.Join(";", loaded.Devices.Select(Function(d) $"{d.IP} {d.Name}")))
    End Sub
End Class
