''' <summary>
''' Estimates the daily payout from the worker's speed and the network's speed, block reward and
''' block time that the chosen pool's web API gives.
''' </summary>
Public Class PayoutCalculator
    Private Server As String
    Private NetworkHashrate As Double = 0
    Private BlockReward As Double = 0
    Private BlockTime As Double = 0
    Private WorkerHashrate As Double = 0

    Public Sub New(ByVal server As String)
        Me.Server = server
    End Sub

    ''' <summary>
    ''' Reads the network's figures from the pool. When the pool can't be reached, the network's
    ''' speed is set to zero, and the estimate is 0.00.
    ''' </summary>
    Public Sub UpdateNetworkHashrate()
        Try
            Using client As New Net.WebClient
                Dim stats = Newtonsoft.Json.Linq.JObject.Parse(client.DownloadString("http://" & Server & "/api/stats"))
                NetworkHashrate = CDbl(stats("networkHashrate"))
                BlockReward = CDbl(stats("blockReward"))
                BlockTime = CDbl(stats("blockTime"))
            End Using
        Catch ex As Exception
            NetworkHashrate = 0
        End Try
    End Sub

    ''' <summary>
    ''' Takes the speed label's text, such as "12.5 Sols/s".
    ''' </summary>
    Public Sub UpdateWorkerHashrate(ByVal hashrate As String)
        WorkerHashrate = Val(hashrate)
    End Sub

    Public Function UpdateDailyPayout() As String
        Dim payout As Double = 0
        If NetworkHashrate > 0 And BlockTime > 0 Then
            payout = WorkerHashrate / NetworkHashrate * (86400 / BlockTime) * BlockReward
        End If
        Return payout.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
