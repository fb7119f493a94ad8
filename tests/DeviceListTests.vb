Imports System.IO

''' <summary>
''' The main window's settings and device list: loading, editing, saving, importing and exporting.
''' Modal windows are answered by FormDriver.Answering.
''' </summary>
Public Class DeviceListTests
    Private Shared Function SavedDevices() As String
        Return String.Join(";", AppConfig.LoadConfig("config.json").Devices.Select(Function(d) $"{d.IP} {d.Name}"))
    End Function

    Private Shared Function GridDevices(form As Form1) As String
        ' Rows.Count - 1 leaves out the grid's last row, which is treated as the empty new-entry
        ' row.
        Return String.Join(";", Enumerable.Range(0, form.dgvIPs.Rows.Count - 1).Select(Function(i) $"{Cell(form, i, "IP")} {Cell(form, i, "Name")}"))
    End Function

    <Fact>
    Public Sub Load_FillsMailOptionsIntervalAndDevices_FromConfigJson()
        Dim config = ConfigWith("127.0.0.1", "loopback", "10.0.0.1", "router")
        config.SMTPServer = "127.0.0.1"
        config.SMTPPort = 2525
        config.SendAlerts = True
        config.PingInterval = 30

        Using form = OpenForm1(config)
            Assert.Equal("127.0.0.1", form.txtSMTPServer.Text)
            Assert.Equal("2525", form.txtSMTPPort.Text)
            Assert.True(form.chkEnviarCorreo.Checked)
            Assert.Equal(30D, form.nudIntervalo.Value)
            Assert.Equal("127.0.0.1 loopback;10.0.0.1 router", GridDevices(form))
            ' RemainingTime starts at the loaded interval, 30.
            Assert.Equal("30", Cell(form, 1, "RemainingTime"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveListButton_WritesTheGridsDevices()
        Using form = OpenForm1(ConfigWith())
            form.dgvIPs.Rows.Add("10.0.0.1", "router")
            form.dgvIPs.Rows.Add("10.0.0.2")

            ' No answers are queued, so the confirmation box is closed and only its caption is
            ' recorded.
            Dim captions = Answering({}, Sub() form.btnGuardarDispositivos.PerformClick())

            Assert.Equal({"Guardar Dispositivos"}, captions)
            ' Polls for up to 20 seconds while pumping window messages. The second row has no
            ' name, so it is saved with a trailing space.
            Assert.True(WaitFor(Function() SavedDevices() = "10.0.0.1 router;10.0.0.2 "))

            ' A directory named config.json makes the next save fail, so the same button must now
            ' show a window captioned "Error".
            File.Delete("config.json")
            Directory.CreateDirectory("config.json")
            Assert.Equal({"Error"}, Answering({}, Sub() form.btnGuardarDispositivos.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteButton_RemovesTheSelectedRows()
        Using form = OpenForm1(ConfigWith("10.0.0.1", "router", "10.0.0.2", "impresora"))
            ' Clearing the selection first means only row 0 is selected when Eliminar runs.
            form.dgvIPs.ClearSelection()
            form.dgvIPs.Rows(0).Selected = True

            form.btnEliminar.PerformClick()

            Assert.Equal("10.0.0.2 impresora", GridDevices(form))
        End Using
    End Sub

    <Fact>
    Public Sub SaveOptionsButton_WritesTheMailOptions()
        Using form = OpenForm1(ConfigWith())
            form.txtSMTPServer.Text = "127.0.0.1"
            form.txtSMTPPort.Text = "2525"
            form.txtCorreo.Text = "admin@example.com"
            form.chkEnviarCorreo.Checked = True

            ' Answering is used here only to close the confirmation box so that PerformClick can
            ' return.
            Answering({}, Sub() form.btnConfigSMTP.PerformClick())

            Dim saved = AppConfig.LoadConfig("config.json")
            Assert.Equal("127.0.0.1", saved.SMTPServer)
            Assert.Equal(2525, saved.SMTPPort)
            Assert.Equal("admin@example.com", saved.AlertEmail)
            Assert.True(saved.SendAlerts)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindow_SavesTheDeviceList()
        NewFolder()
        ' No config.json is written beforehand, so the file read in FormClosed can only be the one
        ' the closing wrote.
        Dim form As New Form1()
        form.Show()
        form.dgvIPs.Rows.Add("127.0.0.1", "loopback")
        form.dgvIPs.Rows.Add("10.0.0.1", "router")
        form.dgvIPs.Rows.Add("10.0.0.2")
        Dim savedWhenClosed As String = Nothing
        ' Reading the file inside FormClosed checks that it is already written by the time the
        ' window has closed.
        AddHandler form.FormClosed, Sub() savedWhenClosed = SavedDevices()

        form.Close()

        Assert.Equal("127.0.0.1 loopback;10.0.0.1 router;10.0.0.2 ", savedWhenClosed)
    End Sub

    <Fact>
    Public Sub ImportCsv_AddsIpNameLines_AndStopsAtTheFirstBadLine()
        Using form = OpenForm1(ConfigWith())
            Dim csv = Path.Combine(Environment.CurrentDirectory, "lista.csv")
            ' The lines are a plain pair, a pair padded with spaces (which the grid must show
            ' trimmed), a line with no comma that is malformed, and a good line after it that must
            ' not be added.
            File.WriteAllLines(csv, {"10.0.0.1,router", " 10.0.0.2 , impresora", "10.0.0.3", "10.0.0.4,nunca"})

            ' The path is typed into the open-file dialog, and the format-error box that follows
            ' is closed.
            Dim captions = Answering({csv}, Sub() form.btnImportarIPs.PerformClick())

            Assert.Equal("10.0.0.1 router;10.0.0.2 impresora", GridDevices(form))
            Assert.Contains("Error de Formato", captions)
        End Using
    End Sub

    <Fact>
    Public Sub ExportIps_WritesTheListInTheLayoutThatImportReads()
        Using form = OpenForm1(ConfigWith("10.0.0.1", "router", "10.0.0.2", "impresora"))
            Dim csv = Path.Combine(Environment.CurrentDirectory, "exportadas.csv")

            Answering({csv}, Sub() form.btnExportarEscaneo.PerformClick())

            ' A header line comes first, then one "IP,name" line for each device in grid order.
            Assert.Equal({"IP Address,Device Name", "10.0.0.1,router", "10.0.0.2,impresora"}, File.ReadAllLines(csv))
        End Using
    End Sub

    <Fact>
    Public Sub ExportHistory_WritesHeadersAndEntries()
        Using form = OpenForm1(ConfigWith("192.0.2.1", "apagado"))
            CallPrivate(form, "RealizarPing")
            Dim txt = Path.Combine(Environment.CurrentDirectory, "historial.txt")

            Answering({txt}, Sub() form.btnExportarHistorial.PerformClick())

            Dim lines = File.ReadAllLines(txt)
            Assert.Equal("Dirección IP;Nombre o dominio;Fecha;Hora;Evento;Latencia (ms)", lines(0))
            ' Fields are IP;name;date dd-MM-yyyy;time HH:mm:ss;event;latency. A failure is written
            ' with N/A as its latency.
            Assert.Matches("^192\.0\.2\.1;apagado;\d\d-\d\d-\d{4};\d\d:\d\d:\d\d;Failed;N/A$", lines(1))
            Assert.Equal(2, lines.Length)
        End Using
    End Sub
End Class
