Imports System.IO
Imports MimeKit

''' <summary>
''' Needs the SMTP stand-in that tests/run.sh starts on 127.0.0.1:2525 for the user below; it
''' stores each message in the folder named by SMTP_STANDIN_FOLDER.
''' </summary>
Public Class MailTests
    <Fact>
    Public Sub FirstFailure_SendsOneAlert_AndTheNextFailureNone()
        Dim folder = Environment.GetEnvironmentVariable("SMTP_STANDIN_FOLDER")
        Dim name = "impresora-" & Guid.NewGuid().ToString("N")
        Dim config = ConfigWith("192.0.2.1", name)
        config.SMTPServer = "127.0.0.1"
        config.SMTPPort = 2525
        config.SMTPUser = "alertas@example.com"
        config.SMTPPassword = "clave-de-prueba"
        config.AlertEmail = "admin@example.com"
        config.SendAlerts = True
        Dim before = Directory.GetFiles(folder)

        Using form = OpenForm1(config)
            Assert.Empty(Answering({}, Sub() CallPrivate(form, "RealizarPing")))
            Dim stored = Directory.GetFiles(folder).Except(before).ToList()
            ' The second round fails again. An unchanged file list means no second alert is sent
            ' for a device that was already failed.
            Answering({}, Sub() CallPrivate(form, "RealizarPing"))

            Assert.Equal(stored, Directory.GetFiles(folder).Except(before).ToList())
            Dim message = MimeMessage.Load(stored.Single())
            Assert.Equal("alertas@example.com", message.From.Mailboxes.Single().Address)
            Assert.Equal("admin@example.com", message.To.Mailboxes.Single().Address)
            Assert.Equal("Alerta de Ping failed", message.Subject)
            ' The body names the device as "name (ip)".
            Assert.Contains($"{name} (192.0.2.1)", message.TextBody)
            Assert.Equal("Estado > Correo enviado correctamente.", form.LEstado.Text)
        End Using
    End Sub
End Class
