Public Class FormTests

    <Fact>
    Public Sub StartListsTheSerialPorts()
        Using form As New test232()
            form.Show()
            Assert.Equal(IO.Ports.SerialPort.GetPortNames(), form.LB1.Items.Cast(Of String)())
        End Using
    End Sub
End Class
