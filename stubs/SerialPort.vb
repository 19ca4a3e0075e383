' Stand-in for System.IO.Ports.SerialPort, compiled into Terminal only where the OS isn't Windows.
' Mono's own SerialPort never raises DataReceived and cannot open a pseudo-terminal, so this class
' takes its full name (the compiler prefers a source class over System.dll's) and does the real I/O
' on PortName as a device file: a reader thread collects what arrives and an event thread raises
' DataReceived, as the real port does.
Imports System.Reflection
Imports System.Text
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Property PortName As String = ""
        Public Property BaudRate As Integer = 9600
        Public Property DataBits As Integer = 8
        Public Property Parity As Parity = Parity.None
        Public Property StopBits As StopBits = StopBits.One
        Public Property Handshake As Handshake = Handshake.None
        Public Property ReadTimeout As Integer = -1
        Public Property WriteTimeout As Integer = -1

        Dim oReadStream As FileStream
        Dim oWriteStream As FileStream
        Dim sbReceived As New StringBuilder
        Dim oDataSignal As New AutoResetEvent(False)
        Dim bOpen As Boolean = False

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return bOpen
            End Get
        End Property

        Public Sub Open()
            oReadStream = New FileStream(PortName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
            oWriteStream = New FileStream(PortName, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            bOpen = True

            Dim oReader As New Thread(AddressOf ReadLoop)
            oReader.IsBackground = True
            oReader.Start()

            Dim oEvents As New Thread(AddressOf EventLoop)
            oEvents.IsBackground = True
            oEvents.Start()
        End Sub

        Public Sub Close()
            If bOpen = False Then
                Exit Sub
            End If

            bOpen = False
            oDataSignal.Set()
            oWriteStream.Close()
            oReadStream.Close()
        End Sub

        Public Sub Write(ByVal sText As String)
            If bOpen = False Then
                Throw New InvalidOperationException("The port is closed.")
            End If

            Dim bBytes() As Byte = Encoding.ASCII.GetBytes(sText)
            oWriteStream.Write(bBytes, 0, bBytes.Length)
            oWriteStream.Flush()
        End Sub

        Public Function ReadExisting() As String
            SyncLock sbReceived
                Dim sText As String = sbReceived.ToString
                sbReceived.Length = 0
                Return sText
            End SyncLock
        End Function

        Private Sub ReadLoop()
            Dim bBuffer(1023) As Byte

            Try
                Do While bOpen
                    Dim iCount As Integer = oReadStream.Read(bBuffer, 0, bBuffer.Length)

                    If iCount <= 0 Then
                        Exit Do
                    End If

                    SyncLock sbReceived
                        sbReceived.Append(Encoding.ASCII.GetString(bBuffer, 0, iCount))
                    End SyncLock

                    oDataSignal.Set()
                Loop
            Catch ex As Exception
                ' The stream was closed under the read.
            End Try
        End Sub

        Private Sub EventLoop()
            ' The event arguments' constructor is internal to System.dll.
            Dim oArgs As SerialDataReceivedEventArgs = CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs)

            Do
                oDataSignal.WaitOne()

                If bOpen = False Then
                    Exit Do
                End If

                RaiseEvent DataReceived(Me, oArgs)
            Loop
        End Sub
    End Class

End Namespace
