' Stand-in for System.IO.Ports.SerialPort, compiled in off Windows only (see src/232test.vbproj).
' Mono's own class throws NotImplementedException when DiscardNull is set, and its Open fails on a
' pseudo-terminal such as the loopback stand-in (stubs/loopback). This one does plain I/O, through
' Mono.Posix, on the device file that PortName names, with only the members that the form calls.
' A thread drains the device into a buffer while the port is open, as a serial driver does, and
' stops before Close closes the file so that it takes no byte meant for a later Open.
Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.Text
Imports System.Threading
Imports Mono.Unix
Imports Mono.Unix.Native

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Inherits Component

        Private Device As UnixStream
        Private Reader As Thread
        Private Received As BlockingCollection(Of Byte)

        Public Property PortName As String
        Public Property Handshake As Handshake
        Public Property ReadBufferSize As Integer
        Public Property ReadTimeout As Integer = -1
        Public Property DiscardNull As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub New(ByVal portName As String, ByVal baudRate As Integer, ByVal parity As Parity, ByVal dataBits As Integer, ByVal stopBits As StopBits)
            Me.PortName = portName
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return Device IsNot Nothing
            End Get
        End Property

        Public Sub Open()
            Device = New UnixFileInfo(PortName).Open(OpenFlags.O_RDWR Or OpenFlags.O_NOCTTY)
            Received = New BlockingCollection(Of Byte)()
            Reader = New Thread(AddressOf ReadDevice)
            Reader.IsBackground = True
            Reader.Start(Device)
        End Sub

        Private Sub ReadDevice(ByVal stream As Object)
            Dim poll() As Pollfd = {New Pollfd With {.fd = CType(stream, UnixStream).Handle, .events = PollEvents.POLLIN}}
            Dim chunk(4095) As Byte
            While Device Is stream
                If Syscall.poll(poll, 50) > 0 Then
                    For i As Integer = 0 To CType(stream, UnixStream).Read(chunk, 0, chunk.Length) - 1
                        If chunk(i) <> 0 OrElse Not DiscardNull Then Received.Add(chunk(i))
                    Next
                End If
            End While
        End Sub

        Public Sub Close()
            Dim stream As UnixStream = Device
            Device = Nothing
            Reader.Join()
            stream.Close()
        End Sub

        Public Sub Write(ByVal text As String)
            Dim bytes() As Byte = Encoding.ASCII.GetBytes(text)
            Device.Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub WriteLine(ByVal text As String)
            Write(text & vbLf)
        End Sub

        Public Function ReadLine() As String
            Dim line As New StringBuilder()
            Dim b As Byte
            Do
                If Not Received.TryTake(b, ReadTimeout) Then Throw New TimeoutException("The operation has timed out.")
                If b = 10 Then Return line.ToString()
                line.Append(ChrW(b))
            Loop
        End Function
    End Class
End Namespace
