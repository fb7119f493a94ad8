Imports MySql.Data.MySqlClient

''' <summary>
''' Needs the MariaDB that tests/run.sh starts on 127.0.0.1, with the database pingmonitor made
''' from src/schema.sql and the user pingmonitor (password pingmonitor).
''' </summary>
Public Class DatabaseTests
    Private Const ConnectionString As String = "Server=127.0.0.1;Database=pingmonitor;Uid=pingmonitor;Pwd=pingmonitor;"

    Private Shared Function LoggingConfig(password As String, ok As String, failing As String) As AppConfig
        Dim config = ConfigWith("127.0.0.1", ok, "192.0.2.1", failing)
        config.MySQLServer = "127.0.0.1"
        config.MySQLDatabase = "pingmonitor"
        config.MySQLUser = "pingmonitor"
        config.MySQLPassword = password
        config.GuardarEnMySQL = True
        Return config
    End Function

    ''' <summary>
    ''' Returns each row for one device name as "ip dd-MM-yyyy latency". The table and date column
    ''' are placed into the SQL text and only the name is a parameter, so callers pass the fixed
    ''' table and column names.
    ''' </summary>
    Private Shared Function RowsOf(table As String, dateColumn As String, name As String) As List(Of String)
        Dim rows As New List(Of String)
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            Using cmd As New MySqlCommand($"SELECT ip, {dateColumn}, latencia FROM {table} WHERE nombre_dispositivo = @nombre", conn)
                cmd.Parameters.AddWithValue("@nombre", name)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        rows.Add($"{reader.GetString(0)} {reader.GetDateTime(1):dd-MM-yyyy} {reader.GetInt32(2)}")
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function

    <Fact>
    Public Sub Round_WithLoggingOn_WritesEachResultToItsTable()
        ' A new GUID in each name keeps rows left in the shared database by earlier runs out of
        ' the WHERE filter.
        Dim ok = "loopback-" & Guid.NewGuid().ToString("N")
        Dim failing = "apagado-" & Guid.NewGuid().ToString("N")
        Using form = OpenForm1(LoggingConfig("pingmonitor", ok, failing))
            Assert.True(form.chkGuardarMySQL.Checked)

            CallPrivate(form, "RealizarPing")

            Dim today = DateTime.Now.ToString("dd-MM-yyyy")
            ' The grid shows latency as "N ms". Removing " ms" gives the integer stored in
            ' latencia, e.g. "3 ms" becomes 3. The failed device is expected to be stored with
            ' latency 0.
            Assert.Equal({$"127.0.0.1 {today} {Cell(form, 0, "Latency").Replace(" ms", "")}"}, RowsOf("historial_aciertos", "fecha_acierto", ok))
            Assert.Equal({$"192.0.2.1 {today} 0"}, RowsOf("historial_fallos", "fecha_fallo", failing))
        End Using
    End Sub

    <Fact>
    Public Sub Round_WithAWrongPassword_CompletesAndShowsTheDatabaseError()
        ' With a rejected login the round must still set Status on both rows, and the status label
        ' must start with the database error text.
        Using form = OpenForm1(LoggingConfig("wrong", "loopback", "apagado"))
            CallPrivate(form, "RealizarPing")

            Assert.Equal("OK", Cell(form, 0, "Status"))
            Assert.Equal("Failed", Cell(form, 1, "Status"))
            Assert.StartsWith("Estado > Error al insertar en la base de datos. ", form.LEstado.Text)
        End Using
    End Sub
End Class
