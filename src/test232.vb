' Lets the user pick a serial port, open it at 9600 baud with 8 data bits, no parity and one stop
' bit, and exercise it through the shared TestPort. Port names fill LB1 at load. Selecting a name
' replaces TestPort with a freshly opened port, which the test, stream and close buttons then use.
' The stream loop pumps the message queue after each byte so that Escape can set OutStop and end
' it early. Closing the form closes the port if it is still open.
Imports System.IO.Ports

Public Class test232
    Public PD As String
    Dim OutStop As Boolean

    Private Sub main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If TestPort.IsOpen Then
            TestPort.Close()
        End If
    End Sub

    Private Sub test232_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then 'if escape key is pressed
            ' OutStop is read by the stream loop in Button2_Click between writes.
            OutStop = True
        End If

    End Sub
    Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            For Each sPort As String In My.Computer.Ports.SerialPortNames
                Me.LB1.Items.Add(sPort)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Turned off so controls can be updated from other threads without an exception being
        ' raised.
        Control.CheckForIllegalCrossThreadCalls = False

    End Sub
    Private Sub txtTestPort_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' The port is built on com1 and then renamed to each available port in turn; no
            ' ReadTimeout is set here, so ReadLine waits until a line arrives, and any exception
            ' ends the whole scan silently.
            TestPort = New System.IO.Ports.SerialPort("com1", 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
            TestPort.Handshake = IO.Ports.Handshake.None
            TestPort.ReadBufferSize = 128000
            TestPort.DiscardNull = True

            For Each sPort As String In My.Computer.Ports.SerialPortNames
                TestPort.PortName = sPort
                If Not TestPort.IsOpen Then
                    TestPort.Open()
                    TestPort.WriteLine(vbCrLf)
                    ' this will return if it is an OSRVE
                    TestPort.ReadLine()
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LB1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB1.SelectedIndexChanged
        Try
            ' The old port is closed before being replaced, so this form holds one port open at a
            ' time.
            If TestPort.IsOpen Then
                TestPort.Close()
            End If
            TestPort = New System.IO.Ports.SerialPort(LB1.Text, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
            TestPort.Handshake = IO.Ports.Handshake.None
            TestPort.ReadBufferSize = 128000
            ' ReadLine in the test button gives up after 500 ms with a TimeoutException, whose
            ' message ends up in txtPortStatus.
            TestPort.ReadTimeout = 500
            TestPort.DiscardNull = True
            TestPort.Open()
            If (TestPort.IsOpen) Then
                txtPortStatus.Text = "open"
            End If

        Catch ex As Exception
            txtPortStatus.Text = ex.Message
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim reply As String
        txtPortStatus.Text = ""
        Try

            If (TestPort.IsOpen = True) Then

                TestPort.Write("Working" + vbCrLf)
                reply = TestPort.ReadLine
                ' Shows only the first seven characters, for example an echoed "Working" line; a
                ' reply shorter than seven characters throws, and that message is shown instead.
                txtPortStatus.Text = reply.Substring(0, 7)

            Else
                MsgBox("click on a port to open before testing")
                txtPortStatus.Text = "Closed"
            End If

        Catch ex As Exception
            txtPortStatus.Text = ex.Message
        End Try
    End Sub

    Private Sub btnClosePort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClosePort.Click
        If (TestPort.IsOpen = True) Then
            TestPort.Close()
        End If

        ' The status reads closed even when the port was already closed.
        txtPortStatus.Text = "closed"
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'in a loop send "W" over and over to port
        Dim TotalStream As Integer
        txtPortStatus.Text = "running stream out"

        OutStop = False

        Try
            ' Implicit conversion of the text; non-numeric text throws and is reported through the
            ' catch.
            TotalStream = tbIteration.Text

            If (TestPort.IsOpen) Then
                ' Counts down from the entered total, so 3 sends W three times, and zero or a
                ' negative total sends nothing.
                For k As Integer = TotalStream To 1 Step -1
                    TestPort.Write("W")
                    ' Lets the form handle key presses between writes so that Escape can set
                    ' OutStop.
                    Application.DoEvents()
                    If OutStop = True Then
                        Exit For
                    End If

                Next k

            Else

                txtPortStatus.Text = "Closed"
                Exit Sub

            End If

            txtPortStatus.Text = "streaming stopped"
        Catch ex As Exception
            txtPortStatus.Text = ex.Message
        End Try
    End Sub
End Class
