Imports stokprogram

<Collection("ui")>
Public Class StartTests
    <Fact>
    Public Sub LoginWindowTakesServerFromSetting()
        Ui.Run(Sub()
                   ' The setting is written before the window is built and shown, so its server
                   ' box must pick the value up when it loads.
                   Global.stokprogram.My.MySettings.Default.ServerName = "127.0.0.1"
                   Dim login As New frmtblgiris()
                   login.Show()
                   Assert.Equal("127.0.0.1", login.txtserver.Text)
                   login.Close()
               End Sub)
    End Sub
End Class
