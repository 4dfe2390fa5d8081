<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the form's jobs as a person would, on the loopback stand-in (stubs/loopback) at
' /dev/ttyUSB0; each test shows a new form and closes it after.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Every test below selects this path, and the stream tests expect what the form writes to it
    ''' to be read back.
    ''' </summary>
    Private Const Loopback As String = "/dev/ttyUSB0"
    Private ReadOnly Form As New test232()

    Public Sub New()
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
    End Sub

    ''' <summary>
    ''' Adds the port first if it is missing, so a path that does not exist on the machine, such as
    ''' /dev/ttyUSB9, can still be selected; setting SelectedItem raises SelectedIndexChanged, the
    ''' same event a click raises.
    ''' </summary>
    Private Sub ClickPort(ByVal port As String)
        If Not Form.LB1.Items.Contains(port) Then Form.LB1.Items.Add(port)
        Form.LB1.SelectedItem = port
    End Sub

    <Fact>
    Public Sub StartListsTheSerialPorts()
        ' Assert.Equal compares the two sequences item by item, so the list must hold the same
        ' names in the same order.
        Assert.Equal(My.Computer.Ports.SerialPortNames, Form.LB1.Items.Cast(Of String)())
        Assert.Contains(Loopback, Form.LB1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ClickingAPortOpensIt()
        ClickPort(Loopback)
        Assert.Equal("open", Form.txtPortStatus.Text)
        ' Clicking another port lets go of the one that was open.
        Dim first = Form.TestPort
        ClickPort("/dev/ttyUSB9")
        Assert.False(first.IsOpen)
    End Sub

    <Fact>
    Public Sub TestPortShowsWhatComesBack()
        ClickPort(Loopback)
        Form.Button1.PerformClick()
        Assert.Equal("Working", Form.txtPortStatus.Text)
    End Sub

    <Fact>
    Public Sub LongStreamWritesTheCountOfWs()
        ClickPort(Loopback)
        ' A small count lets the stream end by itself before its status is checked.
        Form.tbIteration.Text = "5"
        Form.Button2.PerformClick()
        Assert.Equal("streaming stopped", Form.txtPortStatus.Text)
        Form.Button1.PerformClick()
        Assert.Equal("WWWWWWo", Form.txtPortStatus.Text)
    End Sub

    <Fact>
    Public Sub EscapeStopsALongStream()
        ClickPort(Loopback)
        Form.tbIteration.Text = "1000000"
        Using escape As New Timer With {.Interval = 200}
            ' Stops first so the handler runs once; xdotool sends a real Escape key to this form's
            ' window, found through its handle, while the stream runs inside the click.
            AddHandler escape.Tick, Sub()
                                        escape.Stop()
                                        Diagnostics.Process.Start("xdotool", "windowfocus " & Form.Handle.ToString() & " key Escape")
                                    End Sub
            escape.Start()
            Form.Button2.PerformClick()
        End Using
        Assert.Equal("streaming stopped", Form.txtPortStatus.Text)
        ' What came back is what was written: fewer 'W's than the count.
        Form.TestPort.WriteLine("")
        ' The upper bound is one below the count in tbIteration, and the lower bound rules out an
        ' empty line.
        Assert.InRange(Form.TestPort.ReadLine().Length, 1, 999999)
    End Sub

    <Fact>
    Public Sub ClosePortClosesIt()
        ClickPort(Loopback)
        Form.btnClosePort.PerformClick()
        Assert.Equal("closed", Form.txtPortStatus.Text)
        Assert.False(Form.TestPort.IsOpen)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesThePort()
        ClickPort(Loopback)
        Form.Close()
        Assert.False(Form.TestPort.IsOpen)
    End Sub

    <Fact>
    Public Sub ErrorPathsShowTheirStatus()
        ' No port has been clicked in this test, so the form has no open port.
        Form.Button2.PerformClick()
        Assert.Equal("Closed", Form.txtPortStatus.Text)
        Form.tbIteration.Text = ""
        Form.Button2.PerformClick()
        Assert.Equal("Conversion from string """" to type 'Integer' is not valid.", Form.txtPortStatus.Text)
        ClickPort("/dev/ttyUSB9")
        Assert.NotEqual("open", Form.txtPortStatus.Text)
        Assert.NotEmpty(Form.txtPortStatus.Text)
    End Sub
End Class
