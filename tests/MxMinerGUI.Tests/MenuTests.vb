''' <summary>
''' Checks Form1's tray icon, Exit, Start with Windows, autostart and About menus. The Collection
''' attribute puts these tests in the Form1 collection, so they share one StandIns fixture, whose
''' registry folder and Run key last for the whole collection. With parallelization off, the tests
''' run one after another. Each test holds a FormDriver in a Using block; its Dispose clicks Exit
''' only when the form is not yet disposed.
''' </summary>
<Collection("Form1")>
Public Class MenuTests
    Private Const RunKey = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>
    ''' The handler is private, so it is found by reflection and called with the form's NotifyIcon1
    ''' as sender and a left-button event whose click count is 2.
    ''' </summary>
    Private Shared Sub DoubleClickTrayIcon(form As MxMinerGUI.Form1)
        GetType(MxMinerGUI.Form1).GetMethod("NotifyIcon1_MouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(form, {form.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
    End Sub

    <Fact>
    Public Sub CloseHidesToTheTrayAndExitStopsTheMinerAndEnds()
        Using driver As New FormDriver
            Dim form = driver.Form
            form.Close()
            driver.Pump()
            ' Or fails the check if the form is still shown or is disposed: Close must only hide
            ' it.
            Assert.False(form.Visible Or form.IsDisposed)
            DoubleClickTrayIcon(form)
            Assert.True(form.Visible)
            DoubleClickTrayIcon(form)
            Assert.False(form.Visible)
            form.ShowToolStripMenuItem.PerformClick()
            Assert.True(form.Visible)

            driver.EnterInputs()
            driver.StartMining()
            Dim miner = driver.Miner
            ' The miner is read before Exit so the wait below watches that same process.
            form.ExitToolStripMenuItem.PerformClick()
            driver.Pump(Function() miner.HasExited And form.IsDisposed)
            ' A further pump lets the 50 ms box closer catch any late message box before Messages
            ' is checked.
            driver.Pump()
            Assert.Empty(driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithWindowsWritesTheRunEntryAndStartsHidden()
        Using driver As New FormDriver
            driver.Form.StartWithWindowsToolStripMenuItem.PerformClick()
            Assert.True(driver.Form.StartWithWindowsToolStripMenuItem.Checked)
            Assert.NotNull(Registry.LocalMachine.OpenSubKey(RunKey).GetValue(Application.ProductName))
        End Using
        Using driver As New FormDriver
            ' This driver resets the settings to their defaults, but the Run entry written above
            ' stays in the fixture's registry folder.
            Assert.False(driver.Form.Visible)
            Assert.True(driver.Form.StartWithWindowsToolStripMenuItem.Checked)
            driver.Form.StartWithWindowsToolStripMenuItem1.PerformClick()
            Assert.False(driver.Form.StartWithWindowsToolStripMenuItem.Checked)
            Assert.Null(Registry.LocalMachine.OpenSubKey(RunKey).GetValue(Application.ProductName))

            ' With the whole key gone the write fails, and the test expects the
            ' administrator-rights message with the item left unchecked.
            Registry.LocalMachine.DeleteSubKeyTree(RunKey)
            Try
                driver.Form.StartWithWindowsToolStripMenuItem.PerformClick()
                driver.Pump()
                Assert.Equal({"Unable to perform action. Administrator rights required"}, driver.Messages)
                Assert.False(driver.Form.StartWithWindowsToolStripMenuItem.Checked)
            Finally
                ' The key is made again, and its handle closed, so later tests in the collection
                ' find it as StandIns left it.
                Registry.LocalMachine.CreateSubKey(RunKey).Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AutostartAndRestartChoicesAreSavedAndRestored()
        Using driver As New FormDriver(Sub(s)
                                           s.address = "XStandInAddress1"
                                           s.server = 2
                                       End Sub)
            driver.Form.AutostartMiningToolStripMenuItem.PerformClick()
            driver.Form.RestartMinerOn0SolToolStripMenuItem.PerformClick()
            Assert.True(driver.Form.AutostartMiningToolStripMenuItem.Checked And driver.Form.RestartMinerOn0SolToolStripMenuItem.Checked)
        End Using
        ' keepSaved skips the reset, so Reload reads back what the clicks above saved.
        Using driver As New FormDriver(keepSaved:=True)
            Assert.True(MxMinerGUI.My.MySettings.Default.AutoMine And MxMinerGUI.My.MySettings.Default.RecoverCrash)
            Assert.True(driver.Form.AutostartMiningToolStripMenuItem.Checked And driver.Form.RestartMinerOn0SolToolStripMenuItem.Checked)
            driver.Form.AutostartMiningToolStripMenuItem1.PerformClick()
            Assert.False(driver.Form.AutostartMiningToolStripMenuItem.Checked Or MxMinerGUI.My.MySettings.Default.AutoMine)
        End Using
    End Sub

    <Fact>
    Public Sub CogButtonOpensItsMenuWithAbout()
        Using driver As New FormDriver
            driver.Form.SettingsButton.PerformClick()
            Assert.True(driver.Form.SettingsContextB.Visible)
            driver.Form.AboutToolStripMenuItem.PerformClick()
            driver.Pump()
            Assert.StartsWith("Developed by", Assert.Single(driver.Messages))
            driver.Form.SettingsContextB.Close()
        End Using
    End Sub
End Class
