Public Class SmokeTests
    <Fact>
    Public Sub FormsOpen()
        Dim f As New com.sap.bi.et.Common.BExControls.BExfrmRFCMessages
        f.MsgInfo = "hello"
        f.MsgArray = New String() {"a", "b"}
        Drive(Sub() f.ShowDialog(), Sub(x) x.Close())
        Assert.Equal(2, f.lstRFCMsg.Items.Count)
    End Sub
End Class
