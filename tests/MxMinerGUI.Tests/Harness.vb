<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Puts the stand-ins in place for every test: Mono's file registry in a folder of the tests'
''' own with the Run key present, and the stand-in pool and explorer web server as HTTP proxy.
''' The stand-in miner is beside the tests, in the working folder, where Form1 starts it.
''' </summary>
Public Class StandIns
    Implements IDisposable
    Private Shared ReadOnly RegistryFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "mxminer-tests-registry")
    Private Shared ReadOnly RunKeyFolder As String = IO.Path.Combine(RegistryFolder, "LocalMachine/software/microsoft/windows/currentversion/run")
    Private WebServer As Process

    Public Sub New()
        If IO.Directory.Exists(RegistryFolder) Then IO.Directory.Delete(RegistryFolder, True)
        IO.Directory.CreateDirectory(RunKeyFolder)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", RegistryFolder)
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim info As New ProcessStartInfo("mono", "webserver.exe " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        WebServer = Process.Start(info)
        WebServer.StandardOutput.ReadLine() ' The server says when it listens.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        WebServer.Kill()
    End Sub
End Class

<CollectionDefinition("Form1")>
Public Class Form1Collection
    Implements ICollectionFixture(Of StandIns)
End Class

''' <summary>
''' Drives Form1 on the test's thread: pumps its messages, closes the message boxes it shows and
''' reads what they said, and ends it through its Exit menu, which stops the miner.
''' </summary>
Friend Class FormDriver
    Implements IDisposable
    Public Form As MxMinerGUI.Form1
    Public ReadOnly Messages As New List(Of String)
    Private WithEvents BoxCloser As New Timer With {.Interval = 50}

    ''' <summary>
    ''' Saves the given settings over the defaults (or keeps those saved before), reloads them and
    ''' shows a new Form1.
    ''' </summary>
    Public Sub New(Optional settings As Action(Of MxMinerGUI.My.MySettings) = Nothing, Optional keepSaved As Boolean = False)
        Dim saved = MxMinerGUI.My.MySettings.Default
        If Not keepSaved Then
            For Each setting As Configuration.SettingsProperty In saved.Properties ' Reset() keeps the saved values under Mono.
                saved(setting.Name) = Convert.ChangeType(setting.DefaultValue, setting.PropertyType)
            Next
            If settings IsNot Nothing Then settings(saved)
            saved.Save()
        End If
        saved.Reload()
        MxMinerGUI.Form1.ConsoleText = ""
        BoxCloser.Start()
        Form = New MxMinerGUI.Form1
        Form.Show()
        Pump()
    End Sub

    Private Sub BoxCloser_Tick(sender As Object, e As EventArgs) Handles BoxCloser.Tick
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
            box.Close()
        Next
    End Sub

    ''' <summary>Handles the form's messages for a while, or until the condition holds.</summary>
    Public Sub Pump(Optional until As Func(Of Boolean) = Nothing)
        Dim deadline = DateTime.Now.AddSeconds(If(until Is Nothing, 0.3, 20))
        Do While DateTime.Now < deadline
            Application.DoEvents()
            If until IsNot Nothing AndAlso until() Then Return
            Threading.Thread.Sleep(20)
        Loop
        If until IsNot Nothing Then Assert.Fail("The form did not reach the expected state")
    End Sub

    Public ReadOnly Property Miner As Process
        Get
            Return CType(GetType(MxMinerGUI.Form1).GetProperty("MinerProcess", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), Process)
        End Get
    End Property

    Public Function MinerRunning() As Boolean
        Try
            Return Not Miner.HasExited
        Catch ex As InvalidOperationException
            Return False ' never started
        End Try
    End Function

    ''' <summary>Fills in the inputs for a start: address, worker and the eu server.</summary>
    Public Sub EnterInputs(Optional address As String = "XStandInAddress1")
        Form.Address.Text = address
        Form.WorkerName.Text = "rig1"
        Form.LocationBox.SelectedIndex = 2
    End Sub

    Public Sub StartMining()
        Form.StartButton.PerformClick()
        Pump(Function() MinerRunning() And Form.HashBox.Text <> "0 Sols/s")
    End Sub

    ''' <summary>The first line that the miner printed: the arguments it was started with.</summary>
    Public Function MinerArguments() As String
        Pump(Function() MxMinerGUI.Form1.ConsoleText.Contains("Started with:"))
        Return MxMinerGUI.Form1.ConsoleText.Split({vbCrLf}, StringSplitOptions.None).First(Function(line) line.StartsWith("Started with:"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Dim miner = If(MinerRunning(), Me.Miner, Nothing)
            If Not Form.IsDisposed Then Form.ExitToolStripMenuItem.PerformClick()
            If miner IsNot Nothing Then Pump(Function() miner.HasExited)
            Pump()
        Finally
            BoxCloser.Dispose()
        End Try
    End Sub
End Class
