''' <summary>
''' Checks starting, stopping and watching the miner through FormDriver. The miner that Form1
''' launches here is the mxminer program under stubs. It prints "Started with:" and its arguments,
''' then a speed line each second, and an accepted share every third second when the speed is above
''' 0. Its speed is 2.5 Sols/s per CPU thread plus 40 per GPU thread, which gives the expected
''' figures below. Arguments are read back from Form1.ConsoleText through MinerArguments.
''' </summary>
<Collection("Form1")>
Public Class MiningTests
    <Fact>
    Public Sub StartChecksTheInputsThenStartsTheMinerAndLocksTheSettings()
        Using driver As New FormDriver
            Dim form = driver.Form
            form.StartButton.PerformClick()
            form.Address.Text = "X bad"
            form.StartButton.PerformClick()
            form.Address.Text = "XStandInAddress1"
            form.StartButton.PerformClick()
            driver.Pump()
            ' Each of the three clicks fails one check, in this order: empty address, an address
            ' with a space, no server chosen; the miner never starts.
            Assert.Equal({"Empty Address", "Invalid Address", "Please Select a Server"}, driver.Messages)
            Assert.False(driver.MinerRunning())

            driver.EnterInputs()
            ' Port index 1 is "3333" (see SettingsTests), and the test expects it to be passed as
            ' the -z flag.
            form.Port.SelectedIndex = 1
            ' The expected worker "myrig" after the dot shows that the spaces and quotes are
            ' dropped.
            form.WorkerName.Text = " my ""rig"" "
            driver.StartMining()
            Assert.Equal("Started with: -l eu -z -u XStandInAddress1.myrig", driver.MinerArguments())
            Assert.Equal("Stop", form.StartButton.Text)
            Assert.Equal(Color.Red, form.StartButton.BackColor)
            Assert.True(form.TimeLabel.Visible)
            Assert.False(form.Address.Enabled Or form.LocationBox.Enabled Or form.ThreadsCPU.Enabled)
            Assert.Equal(2, MxMinerGUI.My.MySettings.Default.server)
            ' Waits up to 20 s for the elapsed time to read two seconds.
            driver.Pump(Function() form.TimeLabel.Text = "000:00:00:02")
        End Using
    End Sub

    <Fact>
    Public Sub StopEndsTheMinerAndUnlocksTheSettings()
        Using driver As New FormDriver
            Dim form = driver.Form
            driver.EnterInputs()
            driver.StartMining()
            Dim miner = driver.Miner
            ' Stopping from the menu is expected to reset the labels without any message, unlike a
            ' miner that ends by itself.
            form.StartStopToolStripMenuItem.PerformClick()
            driver.Pump(Function() miner.HasExited)
            driver.Pump()
            Assert.Equal("Start Mining", form.StartButton.Text)
            Assert.Equal("0 Sols/s", form.HashBox.Text)
            Assert.Equal("Shares: 0", form.ShareBox.Text)
            Assert.False(form.TimeLabel.Visible)
            Assert.True(form.Address.Enabled And form.LocationBox.Enabled And form.ThreadsCPU.Enabled)
            Assert.Empty(driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub SpeedAndSharesFollowTheMinersOutput()
        Using driver As New FormDriver
            Dim form = driver.Form
            driver.EnterInputs()
            ' Items are "Use Optimum", "Use All Threads", then "1", "2" and so on, so index 3
            ' gives -t 2 and 2 × 2.5 = 5 Sols/s.
            form.ThreadsCPU.SelectedIndex = 3 ' "2" threads: 2.5 Sols/s each in the stand-in
            driver.StartMining()
            Assert.Equal("Started with: -l eu -u XStandInAddress1.rig1 -t 2", driver.MinerArguments())
            Assert.Equal("5 Sols/s", form.HashBox.Text)
            ' A share every 3 s makes two shares after about 6 s, well within the pump's 20 s.
            driver.Pump(Function() form.ShareBox.Text = "Shares: 2")
        End Using
    End Sub

    <Fact>
    Public Sub GPUChoiceProbesTheDevicesAndPassesThemToTheMiner()
        ' These are set before the form is made, so every process it starts inherits them: two
        ' CUDA devices, six OpenCL devices, platform 3.
        Environment.SetEnvironmentVariable("MXMINER_CUDA_DEVICES", "2")
        Environment.SetEnvironmentVariable("MXMINER_OPENCL_DEVICES", "6")
        Environment.SetEnvironmentVariable("MXMINER_OPENCL_PLATFORM", "3")
        Try
            Using driver As New FormDriver
                Dim form = driver.Form
                Dim devices = {form.Device0, form.Device1, form.Device2, form.Device3, form.Device4, form.Device5}
                form.CUDA.Checked = True
                Assert.Equal({True, True, False, False, False, False}, devices.Select(Function(d) d.Enabled))
                form.OpenCL.Checked = True
                Assert.All(devices, Sub(d) Assert.True(d.Enabled))
                form.Device0.Checked = True
                form.Device5.Checked = True
                form.ThreadsGPU.SelectedIndex = 1
                form.CPUDisabled.Checked = True
                driver.EnterInputs()
                driver.StartMining()
                ' -od 0 5 gives two devices and -ot 2 2 gives four GPU threads, 4 × 40 = 160, with
                ' -t 0 adding nothing; mxminer keeps the last of the two -op flags.
                Assert.Equal("Started with: -l eu -u XStandInAddress1.rig1 -t 0 -op 3 -od 0 5 -ot 2 2 -op 3", driver.MinerArguments())
                Assert.Equal("160 Sols/s", form.HashBox.Text)
                ' The miner is stopped before the GPU choices change.
                form.StartButton.PerformClick()

                form.GPUDisabled.Checked = True
                Assert.All(devices, Sub(d) Assert.False(d.Enabled Or d.Checked))
                Assert.False(form.StartButton.Enabled)
                form.CPUEnabled.Checked = True
                Assert.True(form.StartButton.Enabled)
            End Using
        Finally
            ' Setting Nothing removes each variable, so later miners fall back to 0 devices and
            ' platform 0.
            Environment.SetEnvironmentVariable("MXMINER_CUDA_DEVICES", Nothing)
            Environment.SetEnvironmentVariable("MXMINER_OPENCL_DEVICES", Nothing)
            Environment.SetEnvironmentVariable("MXMINER_OPENCL_PLATFORM", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub AMinerThatEndsOnItsOwnIsReportedAndTheWindowResets()
        Using driver As New FormDriver
            Dim form = driver.Form
            driver.EnterInputs()
            driver.StartMining()
            driver.Miner.Kill()
            ' Pumps until the box closer has caught the report of the killed miner.
            driver.Pump(Function() driver.Messages.Count > 0)
            Assert.Equal({"Miner exited unexpectedly. Please check the console"}, driver.Messages)
            Assert.Equal("Start Mining", form.StartButton.Text)
            Assert.Equal("0 Sols/s", form.HashBox.Text)
            Assert.True(form.Address.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AMinuteAtZeroSolsRestartsTheMinerWhenRestartOnThreadCrashIsChecked()
        Using driver As New FormDriver
            Dim form = driver.Form
            driver.EnterInputs()
            ' CPU disabled and OpenCL without devices: the miner runs at 0 Sols/s.
            form.OpenCL.Checked = True
            form.CPUDisabled.Checked = True
            ' StartMining can't be used here: it waits for a speed other than 0 Sols/s. The timer
            ' is sped up instead.
            form.TenSecondTimer.Interval = 100
            form.StartButton.PerformClick()
            driver.Pump(AddressOf driver.MinerRunning)
            Dim first = driver.Miner
            For i = 1 To 4 ' about twelve ticks, with the option unchecked as by default
                driver.Pump()
            Next
            ' The same Process object shows no restart happened while the option was off.
            Assert.Same(first, driver.Miner)
            form.RestartMinerOn0SolToolStripMenuItem.PerformClick()
            ' A restart shows as a new Process object; the old one must then exit.
            driver.Pump(Function() driver.Miner IsNot first And driver.MinerRunning())
            driver.Pump(Function() first.HasExited)
            Assert.Equal("Stop", form.StartButton.Text)
            Assert.Empty(driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AutostartMiningStartsTheMinerWithTheRestoredSettings()
        Using driver As New FormDriver(Sub(s)
                                           s.address = "XStandInAddress1"
                                           s.workerName = "rig1"
                                           s.server = 1
                                           s.AutoMine = True
                                       End Sub)
            Assert.Equal("Stop", driver.Form.StartButton.Text)
            ' No -t in the arguments: the default thread choice passes none, and mxminer then runs
            ' one thread per logical processor.
            Assert.Equal("Started with: -l asia -u XStandInAddress1.rig1", driver.MinerArguments())
        End Using
    End Sub

    <Fact>
    Public Sub OpenConsoleShowsTheMinersOutput()
        Using driver As New FormDriver
            driver.EnterInputs()
            driver.StartMining()
            ' Opening the window twice checks that closing it clears OpenWindow, and that a second
            ' window again loads ConsoleText and gets live lines.
            For Each opening In {1, 2}
                driver.Form.ConsoleButton.PerformClick()
                Dim window = Application.OpenForms.OfType(Of MxMinerGUI.ConsoleWindow).Single()
                ' Empty lines are dropped because each line ends in vbCrLf.
                Dim lines = Function() window.ConsoleBox.Lines.Where(Function(l) l.Length > 0).ToList()
                Assert.StartsWith("Started with: -l eu -u XStandInAddress1.rig1", lines()(0))
                Dim shown = lines().Count
                ' A line added after Load must come through UpdateConsoleText's BeginInvoke path.
                driver.Pump(Function() lines().Count > shown And lines().Last.Contains("Sols/s"))
                window.Close()
                driver.Pump()
            Next
        End Using
    End Sub
End Class
