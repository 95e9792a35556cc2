''' <summary>
''' Checks that saved settings come back in a new Form1, and that the CPU thread list has two named
''' choices followed by one entry per logical processor.
''' </summary>
<Collection("Form1")>
Public Class SettingsTests
    <Fact>
    Public Sub SavedSettingsAreRestoredInANewWindow()
        Using driver As New FormDriver(Sub(s)
                                           s.address = "XStandInAddress1"
                                           s.workerName = "rig1"
                                           s.server = 2
                                           s.port = 1
                                           s.cpuSetting = 3
                                       End Sub)
            Dim form = driver.Form
            Assert.Equal("XStandInAddress1", form.Address.Text)
            Assert.Equal("rig1", form.WorkerName.Text)
            Assert.Equal("eu.pool.example", form.LocationBox.SelectedItem)
            Assert.Equal("3333", form.Port.SelectedItem)
            ' cpuSetting 3 is the fourth item: after the two named choices and "1" comes "2".
            Assert.Equal("2", form.ThreadsCPU.SelectedItem)
            ' On a machine with 4 logical processors this is the two named choices followed by "1"
            ' to "4".
            Dim expected = {"Use Optimum", "Use All Threads"}.Concat(Enumerable.Range(1, Environment.ProcessorCount).Select(Function(i) i.ToString))
            Assert.Equal(expected, form.ThreadsCPU.Items.Cast(Of String))
        End Using
    End Sub
End Class
