' Windows Forms front end that builds a command line for the external mxminer.exe from the form's
' settings, runs it with redirected output, and shows its hash rate, share count, run time and
' payout estimate. Change handlers on the settings controls fill the shared Argument structure.
' MinerHandler toggles between start and stop: it joins Argument into MinerArgument and passes it
' to OpenMiner with asynchronous reads. Output lines arrive on background threads, update Shares
' and HashRate, and reach the controls through Invoke-based helpers. The MiningStarted flag
' decides whether a process exit is reported as unexpected, and settings are saved to My.Settings
' on start and restored at load.
Imports Microsoft.Win32
Public Class Form1
    '-------------
    '--Variables--
    '-------------

    'Structures
    Public Structure Arguments
        Public Location As String
        Public Port As String
        Public EnableCPU As Boolean
        Public EnableGPU As Boolean
        Public EnableCUDA As Boolean
        Public OpenCLPlatformID As String
        Public CPUThreads As String
        Public GPUThread As List(Of Boolean)
    End Structure
    ''' <summary>
    ''' Form1 replaces this calculator whenever the server selection changes, so estimates follow
    ''' the chosen location.
    ''' </summary>
    Private PayoutCalc As New PayoutCalculator("eu.pool.example")
    Private MinexExplorerAPI As New MinexExplorer
    Private StopWatch As New Stopwatch
    Public Shared ConsoleText As String = ""
    ''' <summary>
    ''' These are LocationBox indices. Index 0 counts as no server, because MinerHandler only starts
    ''' when SelectedIndex &gt; 0.
    ''' </summary>
    Private EUROPE As Integer = 2
    Private ASIA As Integer = 1
    Private USA As Integer = 3
    Private NOCPU As Integer = 2
    ''' <summary>
    ''' ThreadsCPU indices: 0 lets the miner choose (no -t flag) and 1 means every logical
    ''' processor. Items added in Form1_Load carry explicit counts whose text is passed through as
    ''' the value.
    ''' </summary>
    Private OPTIMIZECPU As Integer = 0
    Private ALLTHREADS As Integer = 1
    Private NumThreads As Integer = 0
    Private Shutdown As Boolean = False
    ''' <summary>
    ''' Counts consecutive ten-second ticks that showed a zero rate; it is reset to 0 by any other
    ''' reading.
    ''' </summary>
    Private ThreadTimeout As Integer = 0
    Private Argument As Arguments
    ''' <summary>
    ''' Declared WithEvents, so when OpenMiner assigns a new Process the Exited and DataReceived
    ''' handlers move to that instance.
    ''' </summary>
    Private WithEvents MinerProcess As New Process 'Stores the process holding the miner.
    Private MiningStarted As Boolean = False
    Private MinerArgument As String = ""
    ''' <summary>
    ''' Written by the output-reading threads and read on the UI thread by updateHashRate.
    ''' </summary>
    Private HashRate As String = ""
    ''' <summary>
    ''' Both the output and the error handlers add to this, possibly at the same time, which is why
    ''' they use Interlocked.Add.
    ''' </summary>
    Private Shares As Integer = 0
    Public Event Exited As EventHandler

    Private oStartInfo As System.Diagnostics.ProcessStartInfo
    ''' <summary>
    ''' Starts mxminer.exe with the argument string f and both streams redirected. With AsyncOutput,
    ''' lines arrive through the DataReceived events; without it, the caller reads StandardOutput
    ''' itself, as the CUDA and OpenCL probes do. Each call replaces MinerProcess without stopping
    ''' the previous one, so callers stop a running miner first.
    ''' </summary>
    Public Sub OpenMiner(ByVal f As String, Optional AsyncOutput As Boolean = False)
        'Create ProcessInfo to allow remote start of the miner.
        oStartInfo = New System.Diagnostics.ProcessStartInfo("mxminer.exe", f)
        oStartInfo.UseShellExecute = False
        oStartInfo.RedirectStandardOutput = True 'Redirect the standard output to allow console access.
        oStartInfo.RedirectStandardError = True
        oStartInfo.CreateNoWindow = True 'Do not create a window for the miner.
        MinerProcess = New Process()
        ' Without this the Exited event would not be raised, and an unexpected exit would go
        ' unnoticed.
        MinerProcess.EnableRaisingEvents = True
        MinerProcess.StartInfo = oStartInfo 'Assign the created info.
        MinerProcess.Start() 'Start the miner
        'Async output
        If AsyncOutput = True Then
            ' On a freshly created process no asynchronous read is active, so these calls can
            ' throw; the exception is swallowed and reading then starts normally.
            Try
                MinerProcess.CancelOutputRead()
                MinerProcess.CancelErrorRead()
            Catch ex As Exception
                'Skip error for canceling async if it doesnt exists
            End Try
            MinerProcess.BeginOutputReadLine()
            MinerProcess.BeginErrorReadLine()
        End If
    End Sub
    ''' <summary>
    ''' Kill throws when the process has already exited or was never started, for example at form
    ''' close with no mining; that is ignored so the display still resets. Setting HashBox to "0
    ''' Sols/s" also fires HashBox_TextChanged, which recomputes the payout for a zero rate.
    ''' </summary>
    Public Sub StopMiner()
        'Stop the process holding the miner and thus the miner itself.
        Try
            MinerProcess.Kill()
        Catch ex As Exception
        End Try
        HashBox.Text = "0 Sols/s"
        ShareBox.Text = "Shares: 0"
        TimeLabel.Visible = False
    End Sub
    ''' <summary>
    ''' Locks the settings while mining so the Argument fields cannot change under a running miner;
    ''' EnableSettings below reverses exactly this set of controls.
    ''' </summary>
    Private Sub DisableSettings()
        LocationBox.Enabled = False
        Address.Enabled = False
        WorkerName.Enabled = False
        Port.Enabled = False
        OpenCL.Enabled = False
        CUDA.Enabled = False
        GPUDisabled.Enabled = False
        CPUDisabled.Enabled = False
        CPUEnabled.Enabled = False
        ThreadsCPU.Enabled = False

    End Sub
    Private Sub EnableSettings()
        LocationBox.Enabled = True
        Address.Enabled = True
        WorkerName.Enabled = True
        Port.Enabled = True
        OpenCL.Enabled = True
        CUDA.Enabled = True
        GPUDisabled.Enabled = True
        CPUDisabled.Enabled = True
        CPUEnabled.Enabled = True
        ThreadsCPU.Enabled = True
    End Sub
    ''' <summary>
    ''' Reacts only when Disabled becomes checked. Enabling CPU is handled in
    ''' CPUEnabled_CheckedChanged.
    ''' </summary>
    Private Sub CPUDisabled_CheckedChanged(sender As Object, e As EventArgs) Handles CPUDisabled.CheckedChanged
        'If cpu mining disabled make sure to disable thread settings.
        If CPUDisabled.Checked = True Then
            ThreadsCPU.Enabled = False
            If GPUDisabled.Checked = True Then
                StartButton.Enabled = False
            Else
                StartButton.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Port "3333" adds the "-z" flag; any other selection leaves the port fragment empty, so the
    ''' miner uses its default.
    ''' </summary>
    Private Sub Port_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Port.SelectedIndexChanged
        'Change miner port based on user selection
        If Port.SelectedItem.ToString = "3333" Then
            Argument.Port = "-z"
        Else
            If Port.SelectedIndex = "9999" Then
                Argument.Port = ""
            Else
                Argument.Port = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Index 0 leaves Argument.Location as it was, which is harmless because MinerHandler refuses
    ''' to start on index 0. The calculator is rebuilt from the selected item on every change.
    ''' </summary>
    Private Sub Location_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LocationBox.SelectedIndexChanged
        'Change miner location based on user selection
        If LocationBox.SelectedIndex = Me.EUROPE Then
            Argument.Location = "-l eu"
        Else
            If LocationBox.SelectedIndex = Me.ASIA Then
                Argument.Location = "-l asia"
            Else
                If LocationBox.SelectedIndex = Me.USA Then
                    Argument.Location = "-l usa"
                End If
            End If
        End If
        PayoutCalc = New PayoutCalculator(LocationBox.SelectedItem)
    End Sub

    ''' <summary>
    ''' EnableCPU follows the checkbox in both directions, but controls are only switched on here;
    ''' switching them off happens in CPUDisabled_CheckedChanged.
    ''' </summary>
    Private Sub CPUEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles CPUEnabled.CheckedChanged
        Argument.EnableCPU = CPUEnabled.Checked
        If CPUEnabled.Checked = True Then
            ThreadsCPU.Enabled = True
            StartButton.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Example with 8 logical processors and CPU enabled: index 0 gives "", index 1 gives "-t 8",
    ''' and a later item whose text is "4" gives "-t 4". With CPU disabled the fragment is "-t 0".
    ''' </summary>
    Private Sub SetCPUThreads()
        'determine CPU Threads
        If Argument.EnableCPU = False Then
            Argument.CPUThreads = "-t 0"
        Else
            If ThreadsCPU.SelectedIndex = OPTIMIZECPU Then
                Argument.CPUThreads = ""
            Else
                If ThreadsCPU.SelectedIndex = ALLTHREADS Then
                    Argument.CPUThreads = "-t " & Me.NumThreads.ToString
                Else
                    Argument.CPUThreads = "-t " + ThreadsCPU.SelectedItem
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts as a toggle. When running it stops and returns; otherwise it validates the address
    ''' (non-empty, no spaces) and the server (index above 0), builds the command line and starts.
    ''' Example: "-l eu", "-z", address "ABC", worker "rig 1" and 4 threads give "-l eu -z -u
    ''' ABC.rig1 -t 4".
    ''' </summary>
    Private Sub MinerHandler()
        If MiningStarted = True Then
            ' Cleared before the kill, so the Exited handler, which can run on another thread
            ' before this stop ends, ignores it. A restart calls this twice in a row.
            MiningStarted = False
            StopMiner()
            StopWatch.Stop()
            StartButton.BackColor = Color.LimeGreen
            StartButton.Text = "Start Mining"
            WalletBalanceTimer.Stop()
            Me.TenSecondTimer.Enabled = False
            EnableSettings()
            Return
        End If
        'Get Miner Location
        If Address.Text.Length > 0 And LocationBox.SelectedIndex > 0 And Address.Text.Contains(" ") = False Then
            'Start Miner
            StartButton.BackColor = Color.Red
            StartButton.Text = "Stop"
            My.Settings.address = Address.Text
            SetCPUThreads()
            ' Double quotes are removed from address and worker, and spaces from the worker, so
            ' the login stays one argument when the string is split.
            MinerArgument = Argument.Location & " " & Argument.Port & " -u " & Address.Text.Replace("""", "") & "." & WorkerName.Text.Trim.Replace(" ", "").Replace("""", "") & " " & Argument.CPUThreads

            'Check if any gpu thrads are active
            Dim GPUThreadActive As Boolean = False
            For Each thread In Argument.GPUThread
                If thread = True Then
                    GPUThreadActive = True
                    Exit For
                End If
            Next

            ' The GPU part is added only when a GPU mode is on and at least one device is checked;
            ' otherwise the miner gets CPU options only.
            If Argument.EnableGPU = True And GPUThreadActive = True Then
                'Determine GPU settings
                If Argument.EnableCUDA = False Then
                    MinerArgument += " -op " & Argument.OpenCLPlatformID
                End If

                'Determine active threads
                MinerArgument += If(Argument.EnableCUDA, " -cd ", " -od ")
                Dim ThreadCounter As Integer = 0
                For Each thread In Argument.GPUThread
                    If thread = True Then
                        MinerArgument += ThreadCounter.ToString & " "
                    End If
                    ThreadCounter += 1
                Next
                'Determine number of threads per core
                If Argument.EnableCUDA = False Then
                    MinerArgument += If(Argument.EnableCUDA, " -ct ", " -ot ")
                    ThreadCounter = 0
                    For Each thread In Argument.GPUThread
                        If thread = True Then
                            MinerArgument += ThreadsGPU.SelectedItem.ToString & " "
                        End If
                        ThreadCounter += 1
                    Next
                    MinerArgument += " -op " & Argument.OpenCLPlatformID
                End If

            End If
            ' The process is started before MiningStarted becomes True. The stopwatch, timers and
            ' first balance and network queries then begin, and the settings are saved and locked
            ' only after a successful start.
            OpenMiner(MinerArgument, True)
            StopWatch.Reset()
            StopWatch.Start()
            MiningStarted = True
            WalletBalanceTimer.Start()
            Me.TenSecondTimer.Enabled = True
            UpdateWalletBalance()
            PayoutCalc.UpdateNetworkHashrate()
            TimeLabel.Visible = True
            SaveSettings()
            DisableSettings()
        Else
            ' Messages are checked in this order, so an empty address is reported before a space
            ' in it, and the server is blamed only when the address passed.
            If Address.Text.Length = 0 Then
                MessageBox.Show("Empty Address")
            Else
                If Address.Text.Contains(" ") Then
                    MessageBox.Show("Invalid Address")
                Else
                    MessageBox.Show("Please Select a Server")
                End If
            End If
        End If
    End Sub
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        MinerHandler()
    End Sub

    ''' <summary>
    ''' Any close that Exit did not start hides the form to the tray; ExitToolStripMenuItem sets
    ''' Shutdown first to let the close through.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Shutdown = False Then 'Check if request exit comes from icon press
            e.Cancel = True 'Cancel closing and send to background.
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Fills ThreadsCPU with counts from 1 to the processor count, reads the autostart Run entry,
    ''' then sets defaults before the saved values. Each assignment fires its change handler, so
    ''' Argument ends up matching the restored controls. GPUThread is created before GPUDisabled is
    ''' selected, because that handler unchecks the Device boxes, whose handlers write into the
    ''' list.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Get the number of threads
        NumThreads = System.Environment.ProcessorCount
        For i = 1 To NumThreads
            ThreadsCPU.Items.Add(i.ToString)
        Next
        Dim RunKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        ' The Run value is named after the product. When it exists the form is taken to have
        ' started with Windows and is hidden once first shown.
        If RunKey.GetValue(System.Windows.Forms.Application.ProductName) Is Nothing Then
            StartWithWindowsToolStripMenuItem.Checked = False
        Else
            StartWithWindowsToolStripMenuItem.Checked = True
            allowshowdisplay = False
        End If
        RunKey.Close()
        AutostartMiningToolStripMenuItem.Checked = My.Settings.AutoMine
        RestartMinerOn0SolToolStripMenuItem.Checked = My.Settings.RecoverCrash
        Argument.GPUThread = New List(Of Boolean)({False, False, False, False, False, False})
        'Initialize all vars
        CPUEnabled.Select()
        LocationBox.SelectedIndex = 0
        Port.SelectedIndex = 0
        ThreadsCPU.SelectedIndex = OPTIMIZECPU
        ThreadsGPU.SelectedIndex = 0
        GPUDisabled.Select()
        Address.Text = My.Settings.address
        WorkerName.Text = My.Settings.workerName
        LocationBox.SelectedIndex = My.Settings.server
        CPUEnabled.Checked = My.Settings.cpuEnabled
        CPUDisabled.Checked = Not My.Settings.cpuEnabled
        ThreadsCPU.SelectedIndex = My.Settings.cpuSetting
        Port.SelectedIndex = My.Settings.port
        If My.Settings.GPUEnabled = True And My.Settings.CUDAEnabled = False Then
            OpenCL.Checked = True
        End If
        CUDA.Checked = My.Settings.GPUEnabled And My.Settings.CUDAEnabled
        GPUDisabled.Checked = Not My.Settings.GPUEnabled
        ThreadsGPU.SelectedIndex = My.Settings.GPUThreads
        ' GPUDevices holds space-separated indices such as "0 2 ", which check Device0 and
        ' Device2; the trailing empty token matches no index. This runs after the OpenCL or CUDA
        ' probe above has enabled the detected devices.
        Dim cont = Me.Controls("Panel2")
        For i = 0 To 5
            For Each j In My.Settings.GPUDevices.Split(" ")
                If j = i.ToString Then
                    Dim c As CheckBox = TryCast(cont.Controls("Device" & i.ToString), CheckBox)
                    c.Checked = True
                End If
            Next
        Next
        ' Automatic start comes last, so MinerHandler sees the fully restored settings.
        If My.Settings.AutoMine = True Then
            MinerHandler()
        End If
    End Sub
    ''' <summary>
    ''' Cleared in Form1_Load when the autostart entry exists; Form1_Shown then hides the form so a
    ''' Windows-startup launch stays in the tray.
    ''' </summary>
    Private allowshowdisplay As Boolean = True
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If allowshowdisplay = False Then Me.Visible = False
    End Sub
    Private Sub Form1_Close(sender As Object, e As EventArgs) Handles MyBase.FormClosed
        'Make sure to shut down the miner prior to closing the GUI.
        StopMiner()
        ' Mono's NotifyIcon does not join the components container, so it is disposed here;
        ' otherwise its finalizer removes the tray icon after the display is gone.
        NotifyIcon1.Dispose()
    End Sub

    ''' <summary>
    ''' Each Device handler writes the flag at its own index, keeping GPUThread in step with the six
    ''' checkboxes.
    ''' </summary>
    Private Sub Device0_CheckedChanged(sender As Object, e As EventArgs) Handles Device0.CheckedChanged
        Argument.GPUThread(0) = Device0.Checked
    End Sub

    Private Sub Device1_CheckedChanged(sender As Object, e As EventArgs) Handles Device1.CheckedChanged
        Argument.GPUThread(1) = Device1.Checked
    End Sub

    Private Sub Device2_CheckedChanged(sender As Object, e As EventArgs) Handles Device2.CheckedChanged
        Argument.GPUThread(2) = Device2.Checked
    End Sub

    Private Sub Device3_CheckedChanged(sender As Object, e As EventArgs) Handles Device3.CheckedChanged
        Argument.GPUThread(3) = Device3.Checked
    End Sub

    Private Sub Device4_CheckedChanged(sender As Object, e As EventArgs) Handles Device4.CheckedChanged
        Argument.GPUThread(4) = Device4.Checked
    End Sub

    Private Sub Device5_CheckedChanged(sender As Object, e As EventArgs) Handles Device5.CheckedChanged
        Argument.GPUThread(5) = Device5.Checked
    End Sub

    ''' <summary>
    ''' Turning GPU off disables and unchecks all six devices, which clears every GPUThread flag
    ''' through their handlers. Start stays enabled unless the CPU is off too. Turning it back on
    ''' only re-enables Start; the devices are enabled by the probe in the OpenCL or CUDA handler.
    ''' </summary>
    Private Sub GPUDisabled_CheckedChanged(sender As Object, e As EventArgs) Handles GPUDisabled.CheckedChanged
        Dim cont = Me.Controls("Panel2")
        If GPUDisabled.Checked = True Then
            Argument.EnableGPU = False
            ThreadsGPU.Enabled = False
            If CPUDisabled.Checked = True Then
                StartButton.Enabled = False
            Else
                StartButton.Enabled = True
            End If
            For i = 0 To 5
                cont.Controls("Device" & i.ToString).Enabled = False
                Dim c As CheckBox = TryCast(cont.Controls("Device" & i.ToString), CheckBox)
                c.Checked = False
            Next
        Else
            StartButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Called from MinerProcess_Exited, which can run on another thread; Invoke reruns it on the UI
    ''' thread. The warning is shown only while MiningStarted is still True, which means the stop
    ''' did not come from MinerHandler or the Exit menu.
    ''' </summary>
    Private Sub ResetMiner()
        If StartButton.InvokeRequired Then
            StartButton.Invoke(New MethodInvoker(AddressOf Me.ResetMiner))
        Else
            StartButton.BackColor = Color.LimeGreen
            StartButton.Text = "Start Mining"
            HashBox.Text = "0 Sols/s"
            ShareBox.Text = "Shares: 0"
            TimeLabel.Visible = False
            StopWatch.Stop()
            StopWatch.Reset()
            If MiningStarted = True Then
                Me.TenSecondTimer.Enabled = False
                Me.Visible = True
                MessageBox.Show("Miner exited unexpectedly. Please check the console")
                MiningStarted = False
                EnableSettings()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread through Invoke. Above 9,999,999 the counter restarts at 1.
    ''' </summary>
    Private Sub UpdateShares()
        If StartButton.InvokeRequired Then
            StartButton.Invoke(New MethodInvoker(AddressOf UpdateShares))
        Else
            If Shares > 9999999 Then
                Shares = 1
            End If
            ShareBox.Text = "Shares: " & Shares.ToString
        End If
    End Sub

    Private Sub updateHashRate()
        If StartButton.InvokeRequired Then
            StartButton.Invoke(New MethodInvoker(AddressOf Me.updateHashRate))
        Else
            HashBox.Text = HashRate
        End If
    End Sub

    ''' <summary>
    ''' Checking CUDA runs the miner with "-ci" and reads its whole output synchronously, so the UI
    ''' waits until the probe exits. The device count is the number after the last "#" up to the
    ''' next space, plus one: a last entry "#2 name" gives 3. A parse failure gives 0, which leaves
    ''' all devices disabled. Unchecking only clears EnableGPU and EnableCUDA.
    ''' </summary>
    Private Sub CUDA_CheckedChanged(sender As Object, e As EventArgs) Handles CUDA.CheckedChanged
        Dim Proc = ""
        Argument.EnableGPU = CUDA.Checked
        Argument.EnableCUDA = CUDA.Checked
        If CUDA.Checked = True Then
            ThreadsGPU.Enabled = False
            OpenMiner("-ci")
            Using reader As System.IO.StreamReader = MinerProcess.StandardOutput
                Proc = reader.ReadToEnd()
            End Using

            Dim Num As Integer = -1
            Try
                Num = CInt(Proc.Substring(Proc.LastIndexOf("#") + 1, (Proc.Substring(Proc.LastIndexOf("#") + 1)).IndexOf(" ")) + 1)
            Catch ex As Exception
                Num = 0
            End Try

            Dim cont = Me.Controls("Panel2")
            If Num > 6 Then
                ' With this cap, the loop below enables Device0 up to Device(Num-1), so at most
                ' Device0 to Device5.
                Num = 6
            End If
            ' All devices are disabled and unchecked before the detected ones are enabled again,
            ' so old selections never carry over to another mode.
            For i = 0 To 5
                cont.Controls("Device" & i.ToString).Enabled = False
                Dim c As CheckBox = TryCast(cont.Controls("Device" & i.ToString), CheckBox)
                c.Checked = False
            Next
            If Num > 0 Then
                For i = 1 To Num
                    cont.Controls("Device" & (i - 1).ToString).Enabled = True
                Next
            Else
                For i = 0 To 5
                    Dim c As CheckBox = TryCast(cont.Controls("Device" & i.ToString), CheckBox)
                    c.Checked = False
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the CUDA probe, using "-oi". EnableCUDA is re-read from the CUDA box here so that
    ''' switching modes keeps both flags consistent.
    ''' </summary>
    Private Sub OpenCL_CheckedChanged(sender As Object, e As EventArgs) Handles OpenCL.CheckedChanged
        Dim Proc = ""
        Dim Num As Integer
        Argument.EnableGPU = OpenCL.Checked
        Argument.EnableCUDA = CUDA.Checked
        If OpenCL.Checked = True Then
            ThreadsGPU.Enabled = True
            OpenMiner("-oi")
            Using reader As System.IO.StreamReader = MinerProcess.StandardOutput
                Proc = reader.ReadToEnd()
            End Using

            ' "PlatformNum:" is 12 characters, so +13 skips the label and one separator; the next
            ' two characters, trimmed, become the platform ID. "PlatformNum: 1" followed by a line
            ' break gives "1".
            If Proc.Contains("PlatformNum:") Then Argument.OpenCLPlatformID = Proc.Substring(Proc.LastIndexOf("PlatformNum:") + 13, 2).Trim

            Num = -1
            Try
                Num = CInt(Proc.Substring(Proc.LastIndexOf("#") + 1, (Proc.Substring(Proc.LastIndexOf("#") + 1)).IndexOf(" ")) + 1)
            Catch ex As Exception
                Num = 0
            End Try

            Dim cont = Me.Controls("Panel2")
            For i = 0 To 5
                cont.Controls("Device" & i.ToString).Enabled = False
                Dim c As CheckBox = TryCast(cont.Controls("Device" & i.ToString), CheckBox)
                c.Checked = False
            Next
            If Num > 6 Then
                Num = 6
            End If
            If Num > 0 Then
                For i = 1 To Num
                    cont.Controls("Device" & (i - 1).ToString).Enabled = True
                Next
            Else
                For i = 0 To 5
                    Dim c As CheckBox = TryCast(cont.Controls("Device" & i.ToString), CheckBox)
                    c.Checked = False
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised on a thread-pool thread after the miner ends. Acting only while MiningStarted is True
    ''' ignores deliberate stops, because MinerHandler and Exit clear the flag before killing the
    ''' process.
    ''' </summary>
    Private Sub MinerProcess_Exited(ByVal sender As Object, ByVal e As EventArgs) Handles MinerProcess.Exited
        Console.WriteLine("Exit time:    {0}" & vbCrLf & "Exit code:    {1}" & vbCrLf & "Elapsed time: {2}",
            MinerProcess.ExitTime, MinerProcess.ExitCode, 0)
        If MiningStarted = True Then
            WalletBalanceTimer.Stop()
            ResetMiner()
        End If
    End Sub
    ''' <summary>
    ''' For each non-empty line, every "Accepted share" occurrence is added to Shares. On a line
    ''' containing "Speed", everything after the first comma becomes the rate text; without a comma
    ''' IndexOf gives -1, so the whole line is used. Each line is also forwarded to the console
    ''' window.
    ''' </summary>
    Private Sub MinerProcess_OutputDataReceived(ByVal sender As Object, ByVal outLine As System.Diagnostics.DataReceivedEventArgs) Handles MinerProcess.OutputDataReceived
        If (Not String.IsNullOrEmpty(outLine.Data)) Then
            'Shares
            Threading.Interlocked.Add(Shares, FindWords(outLine.Data, "Accepted share"))

            If outLine.Data.Contains("Speed") Then
                HashRate = outLine.Data.Substring(outLine.Data.IndexOf(",") + 1).Trim
                updateHashRate()
            End If
            UpdateShares()
            ConsoleWindow.UpdateConsoleText(outLine.Data)
        End If
    End Sub
    ''' <summary>
    ''' Same handling for the error stream, so counts and rates are picked up whichever stream the
    ''' miner writes to.
    ''' </summary>
    Private Sub MinerProcess_ErrorDataReceived(ByVal sender As Object, ByVal outLine As System.Diagnostics.DataReceivedEventArgs) Handles MinerProcess.ErrorDataReceived
        If (Not String.IsNullOrEmpty(outLine.Data)) Then
            'Shares
            Threading.Interlocked.Add(Shares, FindWords(outLine.Data, "Accepted share"))
            If outLine.Data.Contains("Speed") Then
                HashRate = outLine.Data.Substring(outLine.Data.IndexOf(",") + 1).Trim
                updateHashRate()
            End If
            UpdateShares()
            ConsoleWindow.UpdateConsoleText(outLine.Data)
        End If
    End Sub
    ''' <summary>
    ''' Counts non-overlapping occurrences of Paragraph in TextSearched. Searching "abab" for "ab"
    ''' finds index 0, resumes at 2, finds 2, resumes at 4, gets -1 and returns 2.
    ''' </summary>
    Private Function FindWords(ByVal TextSearched As String, ByVal Paragraph As String) As Integer
        Dim nextIndex As Integer = 0 'Copy the value to a new variable.
        Dim TotalFound As Integer = 0 'Reset the number of occurences.

        Do While nextIndex <> -1 'Check if Paragraph was found.

            nextIndex = TextSearched.IndexOf(Paragraph, nextIndex) 'Locate the index of the next occurence of the Paragraph.
            If nextIndex <> -1 Then 'Check if Paragraph was found at the current index.

                TotalFound += 1 'Increment the number of occurences.
                nextIndex += Paragraph.Length 'Increment the length to check in-front of the current word.

            End If

        Loop
        Return TotalFound 'Return the total number of occurences found.
    End Function

    ''' <summary>
    ''' Periodic refresh of the wallet balance, the network rate and the daily estimate while
    ''' mining.
    ''' </summary>
    Private Sub WalletBalanceTimer_Tick(sender As Object, e As EventArgs) Handles WalletBalanceTimer.Tick
        UpdateWalletBalance()
        PayoutCalc.UpdateNetworkHashrate()
        DailyPayout.Text = "Daily: ± " + PayoutCalc.UpdateDailyPayout() + "MNX"
    End Sub
    Public Sub UpdateWalletBalance()
        WalletBalance.Text = "Wallet: " + MinexExplorerAPI.GetAddressBalance(Address.Text) + "MNX"
    End Sub

    ''' <summary>
    ''' GPUDevices stores the checked indices as text: flags True, False, True, False, False, False
    ''' give "0 2 ", which Form1_Load parses back.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.address = Address.Text
        My.Settings.workerName = WorkerName.Text
        My.Settings.server = LocationBox.SelectedIndex
        My.Settings.cpuEnabled = Not CPUDisabled.Checked
        My.Settings.cpuSetting = ThreadsCPU.SelectedIndex
        My.Settings.port = Port.SelectedIndex
        My.Settings.CUDAEnabled = Argument.EnableCUDA
        My.Settings.GPUEnabled = Argument.EnableGPU
        My.Settings.GPUThreads = ThreadsGPU.SelectedIndex
        Dim ind = 0
        Dim str = ""
        For Each thread In Argument.GPUThread
            If thread = True Then
                str += ind.ToString & " "
            End If
            ind += 1
        Next
        My.Settings.GPUDevices = str
        My.Settings.Save()
    End Sub

    Private Sub ThreadsGPU_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ThreadsGPU.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Every change of the rate text, including the reset to "0 Sols/s", is passed to the
    ''' calculator and the daily estimate is redrawn.
    ''' </summary>
    Private Sub HashBox_TextChanged(sender As Object, e As EventArgs) Handles HashBox.TextChanged
        PayoutCalc.UpdateWorkerHashrate(HashBox.Text)
        DailyPayout.Text = "Daily: ± " + PayoutCalc.UpdateDailyPayout() + "MNX"
    End Sub

    Private Sub ConsoleButton_Click(sender As Object, e As EventArgs) Handles ConsoleButton.Click
        ConsoleWindow.Show()
    End Sub

    ''' <summary>
    ''' Formats as days:hours:minutes:seconds, so 1 day 2 h 3 min 4 s shows "001:02:03:04". After a
    ''' stop the stopwatch is frozen, and the label is hidden.
    ''' </summary>
    Private Sub OneSecondTimer_Tick(sender As Object, e As EventArgs) Handles OneSecondTimer.Tick
        TimeLabel.Text = String.Format("{0:000}:{1:00}:{2:00}:{3:00}",
            StopWatch.Elapsed.Days,
            StopWatch.Elapsed.Hours,
            StopWatch.Elapsed.Minutes,
            StopWatch.Elapsed.Seconds)
    End Sub

    Private Sub TimeLabel_Click(sender As Object, e As EventArgs) Handles TimeLabel.Click
        StartButton.PerformClick()
    End Sub

    Private Sub StartWithWindowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartWithWindowsToolStripMenuItem.Click
        StartWithWindows()
    End Sub

    ''' <summary>
    ''' Toggles the Run value under HKLM named after the product, pointing at this executable.
    ''' Writing there needs administrator rights; on any failure a message is shown and the
    ''' checkmark is left as it was, since it only flips after success.
    ''' </summary>
    Private Sub StartWithWindows()
        If StartWithWindowsToolStripMenuItem.Checked = True Then
            Try
                Using RunKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    RunKey.DeleteValue(System.Windows.Forms.Application.ProductName)
                End Using
                StartWithWindowsToolStripMenuItem.Checked = False
            Catch ex As Exception
                MsgBox("Unable to perform action. Administrator rights required")
            End Try
        Else
            Try
                Using RunKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    RunKey.SetValue(System.Windows.Forms.Application.ProductName, System.Windows.Forms.Application.ExecutablePath)
                End Using
                StartWithWindowsToolStripMenuItem.Checked = True
            Catch ex As Exception
                MsgBox("Unable to perform action. Administrator rights required")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' A double-click on the tray icon toggles the hidden window.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Visible = Not Me.Visible
    End Sub

    Private Sub ShowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowToolStripMenuItem.Click
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Shutdown must be True before Close, or FormClosing would cancel and only hide the form.
    ''' FormClosed calls StopMiner again, and the failed second Kill is swallowed there.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Cleared first, as a stop from MinerHandler does, so the Exited handler ignores this exit.
        MiningStarted = False
        StopMiner()
        Shutdown = True
        Me.Close()
    End Sub

    Private Sub StartStopToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartStopToolStripMenuItem.Click
        MinerHandler()
    End Sub

    Private Sub AutostartMiningToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutostartMiningToolStripMenuItem.Click
        AutoStartMining()
    End Sub
    ''' <summary>
    ''' The setting and the checkmark are flipped separately; they stay in step because Form1_Load
    ''' copied the setting into the checkmark.
    ''' </summary>
    Private Sub AutoStartMining()
        My.Settings.AutoMine = Not My.Settings.AutoMine
        AutostartMiningToolStripMenuItem.Checked = Not AutostartMiningToolStripMenuItem.Checked
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Opens the settings menu just below the button's lower-left corner, in screen coordinates.
    ''' </summary>
    Private Sub SettingsButton_Click(sender As Object, e As EventArgs) Handles SettingsButton.Click
        Dim loc As New System.Drawing.Point(0, SettingsButton.Height)
        loc = SettingsButton.PointToScreen(loc)
        SettingsContextB.Show(loc)
    End Sub

    Private Sub StartWithWindowsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles StartWithWindowsToolStripMenuItem1.Click
        StartWithWindows()
    End Sub

    Private Sub AutostartMiningToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AutostartMiningToolStripMenuItem1.Click
        AutoStartMining()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox("Developed by Jordan Sample." & vbNewLine & "Support on telegram: t.me/poolsupport_example" & vbNewLine & "http://asia.pool.example" & vbNewLine & "http://eu.pool.example")
    End Sub

    ''' <summary>
    ''' Flips the option that TenSecondTimer_Tick checks before restarting a miner stuck at zero.
    ''' </summary>
    Private Sub RestartMinerOn0SolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestartMinerOn0SolToolStripMenuItem.Click
        My.Settings.RecoverCrash = Not My.Settings.RecoverCrash
        RestartMinerOn0SolToolStripMenuItem.Checked = Not RestartMinerOn0SolToolStripMenuItem.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Runs every 10 s while mining. With Restart on Thread Crash checked, six ticks in a row
    ''' showing exactly "0 Sols/s" (about one minute) trigger a restart, and any other text resets
    ''' the count.
    ''' </summary>
    Private Sub TenSecondTimer_Tick(sender As Object, e As EventArgs) Handles TenSecondTimer.Tick
        ' The comparison is against the exact text that StopMiner and ResetMiner write, so a rate
        ' reported in any other form never counts.
        If HashBox.Text = "0 Sols/s" And My.Settings.RecoverCrash Then
            ThreadTimeout = ThreadTimeout + 1
            If ThreadTimeout = 6 Then
                ' The first call stops the miner because MiningStarted is True, and the second
                ' starts it again, rebuilding the command line from the current settings.
                MinerHandler()
                MinerHandler()
                ThreadTimeout = 0
            End If
        Else
            ThreadTimeout = 0
        End If
    End Sub
End Class
