''' <summary>
''' Reads address balances from the Minexcoin block explorer's web API.
''' </summary>
Public Class MinexExplorer
    Private Const ExplorerHost As String = "minexexplorer.example"

    ''' <summary>
    ''' Returns the balance in MNX with three decimals, or 0.000 when the explorer can't be reached
    ''' or knows no such address.
    ''' </summary>
    Public Function GetAddressBalance(ByVal address As String) As String
        Dim balance As Double = 0
        Try
            Using client As New Net.WebClient
                Dim answer = Newtonsoft.Json.Linq.JObject.Parse(client.DownloadString("http://" & ExplorerHost & "/api/address/" & Uri.EscapeDataString(address)))
                balance = CDbl(answer("balance"))
            End Using
        Catch ex As Exception
            'Unreachable explorer or unknown address: the balance stays 0.
        End Try
        Return balance.ToString("0.000", Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
