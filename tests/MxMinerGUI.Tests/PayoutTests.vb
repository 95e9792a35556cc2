''' <summary>
''' Checks the wallet and daily payout labels, whose figures come from data.txt through the
''' webserver that StandIns sets as the HTTP proxy.
''' </summary>
<Collection("Form1")>
Public Class PayoutTests
    <Fact>
    Public Sub WalletBalanceIsReadForTheEnteredAddress()
        Using driver As New FormDriver
            Dim form = driver.Form
            driver.EnterInputs()
            driver.StartMining()
            Assert.Equal("Wallet: 12.346MNX", form.WalletBalance.Text) ' stubs/webserver/data.txt: 12.3456
            form.StartButton.PerformClick()
            driver.EnterInputs("XUnknownAddress")
            ' The server answers 404 for this address, the download throws, and GetAddressBalance
            ' falls back to 0.000.
            driver.StartMining()
            Assert.Equal("Wallet: 0.000MNX", form.WalletBalance.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DailyPayoutFollowsTheSpeed()
        Using driver As New FormDriver
            Dim form = driver.Form
            driver.EnterInputs()
            form.ThreadsCPU.SelectedIndex = 3 ' "2" threads: 5 Sols/s from the stand-in miner
            ' 5 / 250000 × 576 × 5 = 0.0576, shown with two decimals as 0.06.
            driver.StartMining()
            ' 5 of 250000 Sols/s in the network, 86400 / 150 blocks a day of 5 MNX each.
            Assert.Equal("Daily: ± 0.06MNX", form.DailyPayout.Text)
            form.StartButton.PerformClick()
            Assert.Equal("Daily: ± 0.00MNX", form.DailyPayout.Text)
        End Using
    End Sub
End Class
