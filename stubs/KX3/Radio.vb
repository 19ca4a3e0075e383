' Stand-in for the KX3 transceiver, the far end of the program's serial line. It keeps a radio
' state (VFO A and B, mode, data sub-mode, split, transmit buffer, text heard) and answers the
' commands the program sends, computed from that state. Text typed on standard input is what it
' "hears"; text sent with KY drains from its transmit buffer at a steady pace onto standard output.
'
' usage: mono KX3.exe <device> [vfoa=Hz] [vfob=Hz] [mode=digit] [data=digit] [split=0|1]
Imports System.IO.Ports
Imports System.Text
Imports System.Threading

Module Radio
    Dim lVfoA As Long = 7040000
    Dim lVfoB As Long = 7045000
    Dim sMode As String = "6"
    Dim sDataMode As String = "3"
    Dim sSplit As String = "0"

    Dim sbTransmit As New StringBuilder
    Dim sbHeard As New StringBuilder
    Dim sPending As String = ""
    Dim oPort As New SerialPort
    Dim oLock As New Object

    ' Upper edges in Hz of the bands that BN reports as 00 (160m) to 09 (10m); above the last is 10 (6m).
    Dim lBandTops() As Long = {2500000, 4500000, 6200000, 8500000, 12000000, 16000000, 19500000, 23000000, 26500000, 40000000}

    Sub Main(ByVal sArgs() As String)
        For Each sArg As String In sArgs.Skip(1)
            Dim sPair() As String = sArg.Split("="c)
            Select Case sPair(0).ToLower
                Case "vfoa"
                    lVfoA = CLng(sPair(1))
                Case "vfob"
                    lVfoB = CLng(sPair(1))
                Case "mode"
                    sMode = sPair(1)
                Case "data"
                    sDataMode = sPair(1)
                Case "split"
                    sSplit = sPair(1)
            End Select
        Next

        oPort.PortName = sArgs(0)
        AddHandler oPort.DataReceived, AddressOf CommandsReceived
        oPort.Open()

        Dim oDrain As New Thread(AddressOf DrainTransmitBuffer)
        oDrain.IsBackground = True
        oDrain.Start()

        Console.WriteLine("KX3 stand-in on " & sArgs(0) & "; type lines for it to hear.")

        ' Each line read is text heard on the air, handed out a few characters per TB reply.
        Dim sLine As String = Console.ReadLine
        Do While sLine IsNot Nothing
            SyncLock oLock
                sbHeard.Append(sLine & " ")
            End SyncLock
            sLine = Console.ReadLine
        Loop

        ' Standard input closed: keep answering until the process is stopped.
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub CommandsReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        Dim sData As String = sPending & oPort.ReadExisting
        Dim iEnd As Integer = sData.IndexOf(";"c)

        Do While iEnd >= 0
            Dim sCommand As String = sData.Substring(0, iEnd)
            sData = sData.Substring(iEnd + 1)
            Console.WriteLine("<< " & sCommand & ";")

            Dim sReply As String = Answer(sCommand)
            If sReply <> "" Then
                oPort.Write(sReply & ";")
            End If

            iEnd = sData.IndexOf(";"c)
        Loop

        sPending = sData
    End Sub

    Private Function Answer(ByVal sCommand As String) As String
        SyncLock oLock
            If sCommand = "IF" Then
                Dim sTransmitting As String = IIf(sbTransmit.Length > 0, "1", "0")
                Return "IF" & lVfoA.ToString("00000000000") & "     +000000 00" & sTransmitting & sMode & "00" & sSplit & "0" & sDataMode & "1 "
            ElseIf sCommand = "FB" Then
                Return "FB" & lVfoB.ToString("00000000000")
            ElseIf sCommand = "DT" Then
                Return "DT" & sDataMode
            ElseIf sCommand = "BN" Then
                Dim iBand As Integer = 0
                Do While iBand < lBandTops.Length AndAlso lVfoA > lBandTops(iBand)
                    iBand = iBand + 1
                Loop
                Return "BN" & iBand.ToString("00")
            ElseIf sCommand = "TB" Then
                Dim iCount As Integer = Math.Min(sbHeard.Length, 8)
                Dim sText As String = sbHeard.ToString(0, iCount)
                sbHeard.Remove(0, iCount)
                Return "TB" & Math.Min(sbTransmit.Length, 9) & iCount.ToString("00") & sText
            ElseIf sCommand.StartsWith("FA") AndAlso sCommand.Length = 13 Then
                lVfoA = CLng(sCommand.Substring(2))
            ElseIf sCommand = "UP8" Then
                lVfoA = lVfoA + 100
            ElseIf sCommand = "DN8" Then
                lVfoA = lVfoA - 100
            ElseIf sCommand.StartsWith("KY ") Then
                sbTransmit.Append(sCommand.Substring(3))
            End If
        End SyncLock

        Return ""
    End Function

    Private Sub DrainTransmitBuffer()
        Do
            Thread.Sleep(100)
            SyncLock oLock
                If sbTransmit.Length > 0 Then
                    Console.WriteLine("TX " & sbTransmit.Chars(0))
                    sbTransmit.Remove(0, 1)
                End If
            End SyncLock
        Loop
    End Sub

End Module
