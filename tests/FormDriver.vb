Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as the program does: each test gets a fresh folder as the current
''' directory, so config.json is read and written there.
''' </summary>
Module FormDriver
    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "pingmonitor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        Return folder
    End Function

    ''' <summary>The defaults, with the given devices as IP, name pairs.</summary>
    Public Function ConfigWith(ParamArray ipAndName As String()) As AppConfig
        Dim config = AppConfig.LoadConfig("no-such-file.json")
        For i = 0 To ipAndName.Length - 1 Step 2
            config.Devices.Add(New Device With {.IP = ipAndName(i), .Name = ipAndName(i + 1)})
        Next
        Return config
    End Function

    ''' <summary>Writes config.json into a new folder, then shows Form1, which loads it.</summary>
    Public Function OpenForm1(config As AppConfig) As Form1
        NewFolder()
        config.SaveConfig("config.json")
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    Public Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Public Function PrivateField(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Public Function Cell(form As Form1, row As Integer, column As String) As String
        Return form.dgvIPs.Rows(row).Cells(column).Value?.ToString()
    End Function

    Public Function HistoryEvents(form As Form1) As List(Of String)
        Return form.dgvHistorial.Rows.Cast(Of DataGridViewRow)().Select(Function(r) $"{r.Cells("HistIP").Value} {r.Cells("HistEvent").Value}").ToList()
    End Function

    ''' <summary>Keeps the window's messages flowing until the condition holds or the seconds pass.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim limit = DateTime.Now.AddSeconds(seconds)
        While Not condition() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Runs the action while a timer answers each modal window it opens, as a user would: a
    ''' window with a box to type in (file dialog, InputBox) gets the next answer and is accepted;
    ''' any other (a message box) is closed. Returns the captions of the windows, in order.
    ''' </summary>
    Public Function Answering(answers As String(), action As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim pending As New Queue(Of String)(answers)
        Dim answerer As New Timer With {.Interval = 50}
        AddHandler answerer.Tick,
            Sub()
                For Each window In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                    captions.Add(window.Text)
                    Dim box = window.Controls.Cast(Of Control)().FirstOrDefault(
                        Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                    If box IsNot Nothing AndAlso pending.Count > 0 Then
                        box.Text = pending.Dequeue()
                        window.Controls.OfType(Of Button)().First(Function(b) {"OK", "Save", "Open"}.Contains(b.Text)).PerformClick()
                    Else
                        window.Close()
                    End If
                Next
            End Sub
        answerer.Start()
        Try
            action()
        Finally
            answerer.Stop()
        End Try
        Return captions
    End Function
End Module
