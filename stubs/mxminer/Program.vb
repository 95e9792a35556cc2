' Stand-in for the command-line miner mxminer.exe. The miner and the GPUs it drives are a device
' that can't be had here, so this program answers the device probes and prints what a mining run
' prints, with a speed computed from the CPU threads and devices it is given. It does no mining.
'
' Inputs: MXMINER_CUDA_DEVICES and MXMINER_OPENCL_DEVICES (device counts, 0 by default) and
' MXMINER_OPENCL_PLATFORM (platform id, 0 by default).
Module Program
    Const SolsPerCPUThread As Double = 2.5
    Const SolsPerGPUThread As Double = 40

    Function Setting(ByVal name As String) As Integer
        Dim value = Environment.GetEnvironmentVariable(name)
        Return If(String.IsNullOrEmpty(value), 0, CInt(value))
    End Function

    Sub ListDevices(ByVal count As Integer, ByVal kind As String)
        For i = 0 To count - 1
            Console.WriteLine("#" & i & " Stand-in " & kind & " device " & i)
        Next
    End Sub

    ''' <summary>
    ''' The values that follow a flag, up to the next flag. A repeated flag keeps its last values.
    ''' </summary>
    Function Options(ByVal args As String()) As Dictionary(Of String, List(Of String))
        Dim result As New Dictionary(Of String, List(Of String))
        Dim current As List(Of String) = Nothing
        For Each arg In args
            If arg.StartsWith("-") Then
                current = New List(Of String)
                result(arg) = current
            ElseIf current IsNot Nothing Then
                current.Add(arg)
            End If
        Next
        Return result
    End Function

    Function Values(ByVal options As Dictionary(Of String, List(Of String)), ByVal flag As String) As List(Of String)
        Return If(options.ContainsKey(flag), options(flag), New List(Of String))
    End Function

    Sub Main(ByVal args As String())
        If args.Contains("-ci") Then
            ListDevices(Setting("MXMINER_CUDA_DEVICES"), "CUDA")
            Return
        End If
        If args.Contains("-oi") Then
            Console.WriteLine("PlatformNum: " & Setting("MXMINER_OPENCL_PLATFORM"))
            ListDevices(Setting("MXMINER_OPENCL_DEVICES"), "OpenCL")
            Return
        End If

        Dim opts = Options(args)
        Dim pool = Values(opts, "-l").FirstOrDefault()
        Dim port = If(opts.ContainsKey("-z"), "3333", "9999")
        Dim user = Values(opts, "-u").FirstOrDefault()
        ' Without -t the miner picks its own thread count: one per logical processor.
        Dim cpuThreads = If(opts.ContainsKey("-t"), CInt(Values(opts, "-t").FirstOrDefault()), Environment.ProcessorCount)
        Dim devices = Values(opts, "-cd").Concat(Values(opts, "-od")).ToList()
        Dim gpuThreads = Values(opts, "-ot")
        Dim gpuThreadCount = 0
        For i = 0 To devices.Count - 1
            gpuThreadCount += If(i < gpuThreads.Count, CInt(gpuThreads(i)), 1)
        Next
        Console.WriteLine("Started with: " & String.Join(" ", args))
        Console.WriteLine("Mining on pool " & pool & ", port " & port & ", user " & user & ", CPU threads " & cpuThreads &
                          ", devices " & If(devices.Count = 0, "none", String.Join(" ", devices)) &
                          If(opts.ContainsKey("-op"), ", OpenCL platform " & Values(opts, "-op").FirstOrDefault(), ""))
        Dim speed = cpuThreads * SolsPerCPUThread + gpuThreadCount * SolsPerGPUThread
        Dim shares = 0
        Dim seconds = 0
        Do
            Threading.Thread.Sleep(1000)
            seconds += 1
            Console.WriteLine("Speed [" & seconds & " s], " & speed.ToString("0.##", Globalization.CultureInfo.InvariantCulture) & " Sols/s")
            If speed > 0 And seconds Mod 3 = 0 Then
                shares += 1
                Console.WriteLine("Accepted share #" & shares)
            End If
        Loop
    End Sub
End Module
