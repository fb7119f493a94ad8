Imports System.IO
Imports System.Text.RegularExpressions
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit
Imports MySql.Data.MySqlClient


''' <summary>
''' Main window: a device grid polled on a countdown, a history grid of failures and recoveries, and
''' optional mail alerts and MySQL logging.
''' </summary>
Public Class Form1
    Private appConfig As AppConfig
    Private configFilePath As String = "config.json"
    ''' <summary>
    ''' This timer ticks once per second to drive the countdown. The ping interval itself lives in
    ''' tiempoRestante and appConfig.PingInterval.
    ''' </summary>
    Private WithEvents pingTimer As New Timer()
    Private recoveryNotificationTimer As Timer
    ''' <summary>
    ''' RealizarPing adds "name (ip)" here on each step from Failed to OK.
    ''' </summary>
    Private pendingRecoveries As New List(Of String)

    ''' <summary>
    ''' This runs every 60 seconds and empties the list, so the list only holds recoveries from the
    ''' current period.
    ''' </summary>
    Private Sub recoveryNotificationTimer_Tick(sender As Object, e As EventArgs)
        ' Si hay recuperaciones pendientes, mostrar un mensaje consolidado
        If pendingRecoveries.Count > 0 Then
            pendingRecoveries.Clear()
        End If
    End Sub


    ''' <summary>
    ''' Columns are created only when the designer defined none. The column names are the keys used
    ''' by RealizarPing, pingTimer_Tick and the exports, so renaming one breaks those lookups.
    ''' </summary>
    Private Async Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Configurar columnas de DataGridView para el historial
        If dgvHistorial.Columns.Count = 0 Then
            dgvHistorial.Columns.Add("HistIP", "Dirección IP")
            dgvHistorial.Columns.Add("HistName", "Nombre o dominio")
            dgvHistorial.Columns.Add("HistDate", "Fecha")
            dgvHistorial.Columns.Add("HistTime", "Hora")
            dgvHistorial.Columns.Add("HistEvent", "Evento")
            dgvHistorial.Columns.Add("HistLatency", "Latencia (ms)")
        End If

        ' Configurar columnas del DataGridView para IPs
        If dgvIPs.Columns.Count = 0 Then
            dgvIPs.Columns.Add("IP", "Dirección IP")
            dgvIPs.Columns.Add("Name", "Nombre")
            dgvIPs.Columns.Add("Status", "Estado")
            dgvIPs.Columns.Add("Latency", "Latencia (ms)")
            dgvIPs.Columns.Add("Date", "Fecha")
            dgvIPs.Columns.Add("Time", "Hora")
            dgvIPs.Columns.Add("RemainingTime", "Próx. ping(s)")
            dgvIPs.Columns.Add("LastStatus", "Ultimo Estado")
            ' LastStatus holds the previous round's result and drives failure alerts and recovery
            ' entries.
            dgvIPs.Columns("LastStatus").Visible = False
        End If

        ' Cargar configuración desde config.json
        appConfig = AppConfig.LoadConfig(configFilePath)

        ' Mostrar valores cargados en los campos UI
        txtSMTPServer.Text = appConfig.SMTPServer
        txtSMTPPort.Text = appConfig.SMTPPort.ToString()
        txtSMTPUser.Text = appConfig.SMTPUser
        txtSMTPPassword.Text = appConfig.SMTPPassword
        chkSSL.Checked = appConfig.EnableSSL
        txtCorreo.Text = appConfig.AlertEmail
        chkEnviarCorreo.Checked = appConfig.SendAlerts
        chkGuardarMySQL.Checked = appConfig.GuardarEnMySQL
        ' Configurar el control NumericUpDown con el valor cargado desde el archivo de configuración
        nudIntervalo.Value = appConfig.PingInterval
        ' The handler is attached only after the loaded value is set, so loading does not reset
        ' the countdown or rewrite config.json.
        AddHandler nudIntervalo.ValueChanged, AddressOf nudIntervalo_ValueChanged

        ' Cargar dispositivos desde la lista guardada
        For Each dispositivo In appConfig.Devices
            ' Values follow the column order: IP, Name, Status, Latency, Date, Time,
            ' RemainingTime, LastStatus.
            dgvIPs.Rows.Add(dispositivo.IP, dispositivo.Name, "", "", "", "", appConfig.PingInterval, "")
        Next

        ' Iniciar el temporizador de ping
        tiempoRestante = appConfig.PingInterval
        pingTimer.Interval = 1000 ' Actualizar el temporizador cada segundo
        pingTimer.Start()

        ' Configurar el temporizador para enviar notificaciones agrupadas
        recoveryNotificationTimer = New Timer()
        recoveryNotificationTimer.Interval = 60000 ' Notificar cada 60 segundos
        AddHandler recoveryNotificationTimer.Tick, AddressOf recoveryNotificationTimer_Tick
        recoveryNotificationTimer.Start()
    End Sub


    ''' <summary>
    ''' The uncommitted new row cannot be removed, so it is skipped.
    ''' </summary>
    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        ' Eliminar fila/s seleccionada/s
        For Each row As DataGridViewRow In dgvIPs.SelectedRows
            If Not row.IsNewRow Then
                dgvIPs.Rows.Remove(row)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The save runs in the background, and the message box waits for it and tells whether it worked.
    ''' </summary>
    Private Sub btnGuardarDispositivos_Click(sender As Object, e As EventArgs) Handles btnGuardarDispositivos.Click
        ' Mostrar mensaje de guardado
        Try
            Task.Run(Sub()
                         ' Limpiar la lista actual de dispositivos en appConfig.Devices
                         appConfig.Devices.Clear()

                         ' Leer los datos actuales de la tabla y guardarlos en config.json
                         For Each row As DataGridViewRow In dgvIPs.Rows
                             If Not row.IsNewRow Then
                                 ' An empty cell's Value is Nothing, which Convert.ToString saves as "".
                                 Dim dispositivo As New Device With {
                            .IP = Convert.ToString(row.Cells("IP").Value),
                            .Name = Convert.ToString(row.Cells("Name").Value)
                        }
                                 appConfig.Devices.Add(dispositivo)
                             End If
                         Next

                         ' Guardar la configuración actualizada en un archivo JSON
                         appConfig.SaveConfig(configFilePath)
                     End Sub).Wait()

            MessageBox.Show("Lista de dispositivos guardada correctamente.", "Guardar Dispositivos", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As AggregateException
            MessageBox.Show("Error al guardar la lista de dispositivos: " & ex.InnerException.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private tiempoRestante As Integer
    Private rondaPing As Task

    ''' <summary>
    ''' This runs on the UI thread once per second. At zero it resets the countdown and starts the
    ''' round on a pool thread, so Ping.Send does not freeze the window. While the last round still
    ''' runs, the countdown stays at zero and the next round starts once it has ended.
    ''' </summary>
    Private Sub pingTimer_Tick(sender As Object, e As EventArgs) Handles pingTimer.Tick
        If tiempoRestante > 0 Then
            tiempoRestante -= 1
            ' Actualizar la interfaz de usuario con el tiempo restante
            For Each row As DataGridViewRow In dgvIPs.Rows
                If Not row.IsNewRow Then
                    row.Cells("RemainingTime").Value = tiempoRestante
                End If
            Next
        ElseIf rondaPing Is Nothing OrElse rondaPing.IsCompleted Then
            ' Resetear el tiempo restante
            tiempoRestante = appConfig.PingInterval

            ' Realizar el ping
            rondaPing = Task.Run(Sub() RealizarPing())
        End If
    End Sub

    ''' <summary>
    ''' One monitoring round over all committed rows: validate, ping with retries, update the row,
    ''' record transitions, optionally log to MySQL and send mail. The rows are listed, read and
    ''' written on the UI thread, so the user and the countdown can change the grid meanwhile.
    ''' </summary>
    Private Sub RealizarPing()
        Try
            For Each row As DataGridViewRow In dgvIPs.Invoke(Function() dgvIPs.Rows.Cast(Of DataGridViewRow)().ToList())
                If dgvIPs.Invoke(Function() row.IsNewRow) Then Continue For

                Dim ip As String = dgvIPs.Invoke(Function() Convert.ToString(row.Cells("IP").Value))
                Dim nombre As String = dgvIPs.Invoke(Function() Convert.ToString(row.Cells("Name").Value))
                ' A cell that was never set yields "Unknown", and rows added by this form start
                ' with "". Neither equals "Failed", so a device's first failure after load always
                ' counts as a new failure.
                Dim lastStatus As String = dgvIPs.Invoke(Function() If(row.Cells("LastStatus").Value Is Nothing, "Unknown", row.Cells("LastStatus").Value.ToString()))

                ' Verificar si la IP es válida
                If Not ValidarIP(ip) Then
                    dgvIPs.Invoke(Sub()
                                      row.Cells("Status").Value = "Invalid IP"
                                      row.Cells("Status").Style.BackColor = Color.Yellow
                                      row.Cells("Latency").Value = "N/A"
                                      row.Cells("Date").Value = DateTime.Now.ToString("dd-MM-yyyy")
                                      row.Cells("Time").Value = DateTime.Now.ToString("HH:mm:ss")
                                  End Sub)
                    Continue For
                End If

                ' Realizar ping con reintentos
                Dim pingSuccess As Boolean = False
                Dim pingLatency As Long = -1
                ' This makes at most PingRetries attempts and stops at the first success. If
                ' PingRetries is below 1 the loop body never runs, and every valid device is
                ' reported as Failed.
                For intento = 1 To appConfig.PingRetries
                    Dim resultado = PingHost(ip)
                    pingSuccess = resultado.Item1
                    pingLatency = resultado.Item2
                    If pingSuccess Then Exit For
                Next

                ' Actualizar la interfaz de usuario con la fecha y hora del ping
                dgvIPs.Invoke(Sub()
                                  row.Cells("Date").Value = DateTime.Now.ToString("dd-MM-yyyy")
                                  row.Cells("Time").Value = DateTime.Now.ToString("HH:mm:ss")
                              End Sub)

                ' Actualizar el estado del ping en la interfaz de usuario
                If pingSuccess Then
                    dgvIPs.Invoke(Sub()
                                      row.Cells("Status").Value = "OK"
                                      row.Cells("Status").Style.BackColor = Color.Green
                                      row.Cells("Latency").Value = $"{pingLatency} ms"
                                  End Sub)

                    ' Guardar acierto en la base de datos MySQL si está activado
                    If chkGuardarMySQL.Checked Then
                        InsertarAciertoEnMySQL(ip, nombre, DateTime.Now, pingLatency)
                    End If

                    ' Verificar si el dispositivo se ha recuperado
                    If lastStatus = "Failed" Then
                        ' Agregar la recuperación al historial
                        dgvHistorial.Invoke(Sub()
                                                pendingRecoveries.Add($"{nombre} ({ip})")
                                                dgvHistorial.Rows.Add(ip, nombre, DateTime.Now.ToString("dd-MM-yyyy"), DateTime.Now.ToString("HH:mm:ss"), "Recovered", $"{pingLatency} ms")
                                            End Sub)
                    End If

                    dgvIPs.Invoke(Sub() row.Cells("LastStatus").Value = "OK")
                Else
                    dgvIPs.Invoke(Sub()
                                      row.Cells("Status").Value = "Failed"
                                      row.Cells("Status").Style.BackColor = Color.Red
                                      row.Cells("Latency").Value = "N/A"
                                  End Sub)

                    ' Agregar la caída al historial
                    dgvHistorial.Invoke(Sub()
                                            dgvHistorial.Rows.Add(ip, nombre, DateTime.Now.ToString("dd-MM-yyyy"), DateTime.Now.ToString("HH:mm:ss"), "Failed", "N/A")
                                        End Sub)

                    ' Guardar fallo en la base de datos MySQL si está activado
                    If chkGuardarMySQL.Checked Then
                        ' Failures are stored in historial_fallos with latency 0.
                        InsertarFalloEnMySQL(ip, nombre, DateTime.Now, 0) ' Usar 0 para indicar fallo
                    End If

                    ' Enviar correo de alerta solo cuando el ping falla por primera vez
                    If appConfig.SendAlerts AndAlso lastStatus <> "Failed" Then
                        EnviarCorreo(ip, nombre, "failed")
                    End If

                    ' LastStatus is written last so that every check in this round sees the
                    ' previous round's result.
                    dgvIPs.Invoke(Sub() row.Cells("LastStatus").Value = "Failed")
                End If
            Next

            ' Refrescar la tabla de historial después de actualizarlo
            dgvHistorial.Invoke(Sub()
                                    dgvHistorial.Refresh()
                                End Sub)
        Catch ex As Exception
            Invoke(Sub() LEstado.Text = "Estado > Error en la operación de ping: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A new interval restarts the countdown at once and is saved to config.json in the background.
    ''' </summary>
    Private Sub nudIntervalo_ValueChanged(sender As Object, e As EventArgs)
        ' Actualizar el intervalo de ping y guardar la configuración
        appConfig.PingInterval = Convert.ToInt32(nudIntervalo.Value)
        tiempoRestante = appConfig.PingInterval

        Task.Run(Sub()
                     appConfig.SaveConfig(configFilePath)
                 End Sub)
    End Sub

    ''' <summary>
    ''' Ping.Send without a timeout waits up to the default 5000 ms per attempt. Any exception, such
    ''' as an unresolvable host, is reported as a failure with latency -1.
    ''' </summary>
    Private Function PingHost(ip As String) As Tuple(Of Boolean, Long)
        ' Realizar un ping y devolver el resultado y la latencia
        Try
            Using pingSender As New System.Net.NetworkInformation.Ping()
                Dim reply As System.Net.NetworkInformation.PingReply = pingSender.Send(ip)
                If reply.Status = System.Net.NetworkInformation.IPStatus.Success Then
                    Return New Tuple(Of Boolean, Long)(True, reply.RoundtripTime)
                Else
                    Return New Tuple(Of Boolean, Long)(False, -1)
                End If
            End Using
        Catch ex As Exception
            Return New Tuple(Of Boolean, Long)(False, -1)
        End Try
    End Function

    Private Sub EnviarCorreo(ip As String, nombre As String, eventStatus As String)
        Try
            Dim message As New MimeMessage()
            ' The SMTP user name is also the sender address, so it has to be a mailbox address.
            message.From.Add(New MailboxAddress("Sistema de Alerta", appConfig.SMTPUser))
            message.To.Add(New MailboxAddress("Administrador", appConfig.AlertEmail))
            message.Subject = $"Alerta de Ping {eventStatus}"

            message.Body = New TextPart("plain") With {
                .Text = $"El dispositivo {nombre} ({ip}) ha {eventStatus} conectividad el {DateTime.Now.ToString("dd-MM-yyyy HH:mm:ss")}"
            }

            Using smtp As New MailKit.Net.Smtp.SmtpClient()
                ' Si el puerto es 465, se usa SSL/TLS implícito
                If appConfig.SMTPPort = 465 Then
                    smtp.Connect(appConfig.SMTPServer, appConfig.SMTPPort, MailKit.Security.SecureSocketOptions.SslOnConnect)
                ElseIf appConfig.SMTPPort = 587 Then
                    ' Si el puerto es 587, se usa STARTTLS
                    smtp.Connect(appConfig.SMTPServer, appConfig.SMTPPort, MailKit.Security.SecureSocketOptions.StartTls)
                Else
                    smtp.Connect(appConfig.SMTPServer, appConfig.SMTPPort, MailKit.Security.SecureSocketOptions.Auto)
                End If

                ' Autenticación
                smtp.Authenticate(appConfig.SMTPUser, appConfig.SMTPPassword)
                smtp.Send(message)

                ' Actualizar estado cuando el correo se envía correctamente
                Invoke(Sub() LEstado.Text = "Estado > Correo enviado correctamente.")

                ' Desconectar del servidor de manera ordenada.
                smtp.Disconnect(True)
            End Using
        Catch ex As SmtpCommandException
            ' Manejo de errores específicos de SMTP
            Invoke(Sub() LEstado.Text = "Estado > Error SMTP al enviar correo:" & ex.StatusCode & ex.Message)

        Catch ex As Exception
            ' Manejo de errores generales
            MessageBox.Show($"Error general al enviar correo: {ex.Message}", "Error de correo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function ValidarIP(ip As String) As Boolean
        ' Validar que el formato de la IP es correcto
        Dim patron As String = "^([0-9]{1,3}\.){3}[0-9]{1,3}$"
        Dim expresion As New Regex(patron)
        If expresion.IsMatch(ip) Then
            ' The pattern guarantees exactly four numeric parts here.
            Dim octetos() As String = ip.Split("."c)
            For Each octeto In octetos
                Dim num As Integer = Convert.ToInt32(octeto)
                If num < 0 Or num > 255 Then
                    Return False
                End If
            Next
            Return True
        Else
            Return False
        End If
    End Function


    Private Sub btnExportarHistorial_Click(sender As Object, e As EventArgs) Handles btnExportarHistorial.Click

        Dim dialogoGuardar As New SaveFileDialog()
        dialogoGuardar.Filter = "Text Files (*.txt)|*.txt"
        dialogoGuardar.Title = "Guardar Historial"
        dialogoGuardar.FileName = "Historial.txt"

        If dialogoGuardar.ShowDialog() = DialogResult.OK Then
            Dim filePath As String = dialogoGuardar.FileName

            Using writer As New StreamWriter(filePath)
                ' Escribir encabezados de las columnas
                Dim headers As String = String.Join(";", dgvHistorial.Columns.Cast(Of DataGridViewColumn)().Select(Function(col) col.HeaderText))
                writer.WriteLine(headers)

                ' Escribir las filas del historial
                For Each row As DataGridViewRow In dgvHistorial.Rows
                    If Not row.IsNewRow Then
                        ' A cell without a value becomes an empty field. Values are not quoted, so
                        ' a ';' inside a name adds a field.
                        Dim rowData As String = String.Join(";", row.Cells.Cast(Of DataGridViewCell)().Select(Function(cell) cell.Value?.ToString()))
                        writer.WriteLine(rowData)
                    End If
                Next
            End Using

            MessageBox.Show("Historial exportado correctamente a " & filePath, "Exportación Completa", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnConfigSMTP_Click(sender As Object, e As EventArgs) Handles btnConfigSMTP.Click
        ' Asignar valores desde los campos UI a appConfig
        appConfig.SMTPServer = txtSMTPServer.Text
        ' CInt throws on non-numeric text, which ends the handler before SaveConfig.
        appConfig.SMTPPort = CInt(txtSMTPPort.Text)
        appConfig.SMTPUser = txtSMTPUser.Text
        appConfig.SMTPPassword = txtSMTPPassword.Text
        appConfig.EnableSSL = chkSSL.Checked
        appConfig.AlertEmail = txtCorreo.Text
        appConfig.SendAlerts = chkEnviarCorreo.Checked

        ' Guardar la configuración actualizada en el archivo JSON
        appConfig.SaveConfig(configFilePath)

        MessageBox.Show("Configuración SMTP guardada correctamente.", "Guardar Configuración", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub EnviarWhatsApp(ipFallo As String, nombreDispositivo As String)
        Dim mensaje As String = $"El dispositivo '{nombreDispositivo}' con IP '{ipFallo}' ha fallado el {DateTime.Now:dd-MM-yyyy} a las {DateTime.Now:HH:mm:ss}."

        ' Número de teléfono de destino (en el formato internacional, sin el símbolo '+' ni espacios)
        Dim numeroDestino As String = ""

        ' Generar el enlace de WhatsApp con el mensaje codificado
        Dim mensajeCodificado As String = Uri.EscapeDataString(mensaje)
        Dim urlWhatsApp As String = $"https://wa.me/{numeroDestino}?text={mensajeCodificado}"

        ' Abrir el enlace
        Try
            Process.Start(urlWhatsApp)
        Catch ex As Exception
            MessageBox.Show("Error al intentar abrir WhatsApp. Asegúrate de tener un navegador predeterminado configurado.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Only pingTimer is toggled; the recovery timer keeps running. PictureBox4 is shown while
    ''' polling is active.
    ''' </summary>
    Private Sub Btimer_Click(sender As Object, e As EventArgs) Handles Btimer.Click
        If pingTimer.Enabled = True Then
            pingTimer.Enabled = False
            Btimer.Text = "Activar"
            PictureBox4.Visible = False

        Else
            pingTimer.Enabled = True
            Btimer.Text = "Parar"
            PictureBox4.Visible = True

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try


            Dim config As New Form2(appConfig)
            config.ShowDialog()

        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' One connection is opened per insert. Only MySqlException is caught here.
    ''' </summary>
    Private Sub InsertarFalloEnMySQL(ip As String, nombre As String, fecha As DateTime, latencia As Integer)
        Try
            ' Construir cadena de conexión a MySQL utilizando datos de config.json
            Dim connectionString As String = $"Server={appConfig.MySQLServer};Database={appConfig.MySQLDatabase};Uid={appConfig.MySQLUser};Pwd={appConfig.MySQLPassword};"
            Using conn As New MySqlConnection(connectionString)
                conn.Open()

                ' Construir consulta SQL de inserción
                Dim query As String = "INSERT INTO historial_fallos (ip, nombre_dispositivo, fecha_fallo, latencia) VALUES (@ip, @nombre, @fecha, @latencia)"
                Using cmd As New MySqlCommand(query, conn)
                    ' Asignar parámetros
                    cmd.Parameters.AddWithValue("@ip", ip)
                    cmd.Parameters.AddWithValue("@nombre", nombre)
                    cmd.Parameters.AddWithValue("@fecha", fecha)
                    cmd.Parameters.AddWithValue("@latencia", latencia)

                    ' Ejecutar la consulta
                    cmd.ExecuteNonQuery()
                End Using
            End Using


            ' Actualizar estado
            Invoke(Sub() LEstado.Text = "Estado > Fallo del Ping insertado en la base de datos correctamente. ")
        Catch ex As MySqlException
            ' Manejar errores de conexión o ejecución
            Invoke(Sub() LEstado.Text = "Estado > Error al insertar en la base de datos. " & ex.Message)
        End Try
    End Sub

    Private Sub InsertarAciertoEnMySQL(ip As String, nombre As String, fecha As DateTime, latencia As Integer)
        Try
            ' Construir cadena de conexión a MySQL utilizando datos de config.json
            Dim connectionString As String = $"Server={appConfig.MySQLServer};Database={appConfig.MySQLDatabase};Uid={appConfig.MySQLUser};Pwd={appConfig.MySQLPassword};"
            Using conn As New MySqlConnection(connectionString)
                conn.Open()

                ' Construir consulta SQL de inserción para aciertos
                Dim query As String = "INSERT INTO historial_aciertos (ip, nombre_dispositivo, fecha_acierto, latencia) VALUES (@ip, @nombre, @fecha, @latencia)"
                Using cmd As New MySqlCommand(query, conn)
                    ' Asignar parámetros
                    cmd.Parameters.AddWithValue("@ip", ip)
                    cmd.Parameters.AddWithValue("@nombre", nombre)
                    cmd.Parameters.AddWithValue("@fecha", fecha)
                    cmd.Parameters.AddWithValue("@latencia", latencia)

                    ' Ejecutar la consulta
                    cmd.ExecuteNonQuery()
                End Using
            End Using


            ' Actualizar estado
            Invoke(Sub() LEstado.Text = "Estado > Acierto insertado en la base de datos correctamente. ")
        Catch ex As MySqlException
            ' Manejar errores de conexión o ejecución
            Invoke(Sub() LEstado.Text = "Estado > Error al insertar en la base de datos. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The setting is saved on every toggle. This also runs during Form1_Load when the loaded value
    ''' changes the box, which writes config.json back.
    ''' </summary>
    Private Sub chkGuardarMySQL_CheckedChanged(sender As Object, e As EventArgs) Handles chkGuardarMySQL.CheckedChanged

        appConfig.GuardarEnMySQL = chkGuardarMySQL.Checked
        appConfig.SaveConfig(configFilePath)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' URL del enlace de Paypal
        Dim url As String = "https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=YOUR_PAYPAL_BUSINESS_ID&lc=ES&item_name=Mejora%20de%20RememberME&currency_code=EUR&bn=PP-DonationsBF%3abtn_donateCC_LG%2egif%3aNonHosted"

        ' Abrir el enlace en el navegador predeterminado
        Try
            Process.Start(url)
        Catch ex As Exception
            MessageBox.Show("No se pudo abrir el enlace. " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each line needs exactly two comma-separated fields. The import stops at the first line that
    ''' does not, keeping the rows added before it. An empty line has one field, so it also stops
    ''' the import.
    ''' </summary>
    Private Sub btnImportarIPs_Click(sender As Object, e As EventArgs) Handles btnImportarIPs.Click
        ' Mostrar CUADRO DE DIÁLOGO para formato de archivo CSV
        Dim mensaje As String = "El archivo CSV debe estar en el siguiente formato:" & Environment.NewLine &
                            "IP,Nombre" & Environment.NewLine &
                            "Ejemplo:" & Environment.NewLine &
                            "192.168.0.1,Servidor1" & Environment.NewLine &
                            "192.168.0.2,Servidor2" & Environment.NewLine &
                            "Cada línea debe contener una IP y un nombre separados por coma."

        MessageBox.Show(mensaje, "Formato de Archivo CSV", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Dim dialogoAbrir As New OpenFileDialog()
        dialogoAbrir.Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
        dialogoAbrir.Title = "Seleccionar archivo CSV"

        If dialogoAbrir.ShowDialog() = DialogResult.OK Then
            Try
                Dim filePath As String = dialogoAbrir.FileName
                Dim lines As String() = File.ReadAllLines(filePath)

                For Each line As String In lines
                    Dim parts As String() = line.Split(","c)
                    If parts.Length = 2 Then
                        Dim ip As String = parts(0).Trim()
                        Dim nombre As String = parts(1).Trim()
                        ' Addresses are not validated here; bad ones show "Invalid IP" on the next
                        ' round.
                        dgvIPs.Rows.Add(ip, nombre, "", "", "", "", appConfig.PingInterval, "")
                    Else
                        MessageBox.Show($"El formato de la línea '{line}' no es válido. Cada línea debe contener solo una IP y un nombre separados por coma.", "Error de Formato", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit For
                    End If
                Next

                MessageBox.Show("IPs y nombres importados correctamente.", "Importación Completa", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error al importar el archivo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnGenerarIPs_Click(sender As Object, e As EventArgs) Handles btnGenerarIPs.Click
        ' Pedir IP de inicio y fin
        Dim ipInicio As String = InputBox("Ingrese la IP de inicio (Ejemplo: 192.168.1.1):", "IP de Inicio")
        Dim ipFin As String = InputBox("Ingrese la IP de fin (Ejemplo: 192.168.1.254):", "IP de Fin")

        ' Validar IPs
        If Not ValidarIP2(ipInicio) OrElse Not ValidarIP2(ipFin) Then
            MessageBox.Show("Una o ambas IPs no son válidas. Por favor, inténtelo de nuevo.", "Error de IP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Generar rango de IPs
        Dim inicioOctetos() As Integer = ipInicio.Split("."c).Select(Function(x) Convert.ToInt32(x)).ToArray()
        Dim finOctetos() As Integer = ipFin.Split("."c).Select(Function(x) Convert.ToInt32(x)).ToArray()

        ' Verificar que el rango sea válido
        If Not EsIPMenorOIgual(inicioOctetos, finOctetos) Then
            MessageBox.Show("La IP de inicio debe ser menor o igual a la IP de fin.", "Error de Rango", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Generar las IPs en el rango y agregarlas al DataGridView
        Dim ipActual() As Integer = CType(inicioOctetos.Clone(), Integer())
        ' Do ... Loop While adds the start address before testing, so an equal start and end give
        ' one row.
        Do
            Dim ip As String = String.Join(".", ipActual)
            dgvIPs.Rows.Add(ip, "Dispositivo Generado", "", "", "", "", appConfig.PingInterval, "")
            IncrementarIP(ipActual, finOctetos)
        Loop While EsIPMenorOIgual(ipActual, finOctetos)

        MessageBox.Show("Rango de IPs generado correctamente.", "Generación Completa", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Function ValidarIP2(ip As String) As Boolean
        ' Validar formato de IP
        Dim patron As String = "^([0-9]{1,3}\.){3}[0-9]{1,3}$"
        Dim expresion As New Regex(patron)
        If expresion.IsMatch(ip) Then
            Dim octetos() As String = ip.Split("."c)
            For Each octeto In octetos
                Dim num As Integer = Convert.ToInt32(octeto)
                If num < 0 Or num > 255 Then
                    Return False
                End If
            Next
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Octets are compared from the left, which matches numeric address order. Equal addresses
    ''' return True.
    ''' </summary>
    Private Function EsIPMenorOIgual(ip1 As Integer(), ip2 As Integer()) As Boolean
        ' Verificar si ip1 es menor o igual que ip2
        For i As Integer = 0 To 3
            If ip1(i) < ip2(i) Then
                Return True
            ElseIf ip1(i) > ip2(i) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub IncrementarIP(ByRef ipActual As Integer(), finOctetos As Integer())
        ' Incrementar la IP actual
        For i As Integer = 3 To 0 Step -1
            If ipActual(i) < 255 Then
                ipActual(i) += 1
                Exit For
            Else
                ipActual(i) = 0
            End If
        Next
    End Sub

    Private Sub btnEscanearIPsLocales_Click(sender As Object, e As EventArgs) Handles btnEscanearIPsLocales.Click
        ' Obtener IP local de la máquina y realizar escaneo automático
        LEstado.Text = "Estado > Iniciando escaneo de IPs locales..."

        ' Obtener la IP local base
        Dim ipLocal As String = ObtenerIPLocal()
        If String.IsNullOrEmpty(ipLocal) Then
            MessageBox.Show("No se pudo obtener la IP de la máquina local.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LEstado.Text = "Estado > Error al obtener la IP local."
            Return
        End If

        ' Extraer la dirección de la red base (por ejemplo, 192.168.0.)
        Dim baseIP As String = ipLocal.Substring(0, ipLocal.LastIndexOf("."))

        ' Escanear IPs en paralelo
        Dim tareas As New List(Of Task)
        ' All 254 probes are queued at once, so rows appear in reply order, not address order.
        For i As Integer = 1 To 254
            Dim ipToScan As String = $"{baseIP}.{i}"

            ' Crear una tarea para cada IP
            tareas.Add(Task.Run(Sub() EscanearIP(ipToScan)))
        Next

        ' Esperar a que todas las tareas de escaneo finalicen
        Task.WhenAll(tareas).ContinueWith(Sub(t)
                                              Invoke(Sub()
                                                         LEstado.Text = "Estado > Escaneo completado."
                                                     End Sub)
                                          End Sub)
    End Sub

    Private Sub EscanearIP(ip As String)
        ' Intenta hacer ping a la IP y, si tiene éxito, añádela a la tabla
        Try
            Using pingSender As New System.Net.NetworkInformation.Ping()
                ' The 1000 ms timeout bounds each probe. Errors are dropped, so an unreachable address
                ' just adds no row.
                Dim reply As System.Net.NetworkInformation.PingReply = pingSender.Send(ip, 1000) ' Tiempo de espera de 1 segundo

                If reply.Status = System.Net.NetworkInformation.IPStatus.Success Then
                    ' Añadir la IP exitosamente alcanzada a la tabla
                    Invoke(Sub()
                               dgvIPs.Rows.Add(ip, "Dispositivo Detectado", "", "", "", "", appConfig.PingInterval, "")
                           End Sub)
                End If
            End Using
        Catch ex As Exception
            ' Ignorar errores silenciosamente
        End Try
    End Sub

    ''' <summary>
    ''' This returns the first IPv4 address of the host entry, or Nothing if there is none or the
    ''' lookup fails.
    ''' </summary>
    Private Function ObtenerIPLocal() As String
        ' Obtener la dirección IP local de la máquina
        Try
            Dim host As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())
            For Each ip As System.Net.IPAddress In host.AddressList
                If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    Return ip.ToString()
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Error al obtener la IP local: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Fields are written without quoting, in the same IP,Name layout the importer reads. The
    ''' header line also has two fields, so re-importing this file adds it as a device row.
    ''' </summary>
    Private Sub btnExportarEscaneo_Click(sender As Object, e As EventArgs) Handles btnExportarEscaneo.Click
        ' Mostrar cuadro de diálogo para guardar archivo
        Dim dialogoGuardar As New SaveFileDialog()
        dialogoGuardar.Filter = "CSV Files (*.csv)|*.csv|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        dialogoGuardar.Title = "Guardar Resultados del Escaneo"
        dialogoGuardar.FileName = "ResultadosEscaneo.csv"

        If dialogoGuardar.ShowDialog() = DialogResult.OK Then
            Dim filePath As String = dialogoGuardar.FileName

            Try
                Using writer As New StreamWriter(filePath)
                    ' Escribir encabezado
                    writer.WriteLine("IP Address,Device Name")

                    ' Escribir las IPs y nombres que se han detectado en el DataGridView
                    For Each row As DataGridViewRow In dgvIPs.Rows
                        If Not row.IsNewRow Then
                            Dim ip As String = row.Cells("IP").Value.ToString()
                            Dim nombre As String = row.Cells("Name").Value.ToString()
                            writer.WriteLine($"{ip},{nombre}")
                        End If
                    Next
                End Using

                MessageBox.Show("Resultados exportados correctamente.", "Exportación Completa", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error al exportar el archivo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Guardar la lista de dispositivos al cerrar
        Task.Run(Sub()
                           appConfig.Devices.Clear()

                           For Each row As DataGridViewRow In dgvIPs.Rows
                               If Not row.IsNewRow Then
                                   Dim dispositivo As New Device With {
                                       .IP = Convert.ToString(row.Cells("IP").Value),
                                       .Name = Convert.ToString(row.Cells("Name").Value)
                                   }
                                   appConfig.Devices.Add(dispositivo)
                               End If
                           Next

                           appConfig.SaveConfig(configFilePath)
                       End Sub).Wait()
    End Sub


End Class
