' Stand-in for the AIS transponder, not the real unit: a console program (run it with mono) that
' serves a pseudo-terminal under a serial port name, such as /dev/ttyUSB9, answers the queries the
' program sends from the state it keeps, applies the settings the program writes, runs the
' bootloader's side of a firmware update and plays a traffic file. Every line it receives is
' printed.
'
'   mono Transponder.exe /dev/ttyUSB9 [traffic file] [key=value ...]
'
' Each key=value replaces one item of the state below, e.g. mmsi=123456789 or swf=3.1.4;
' power=off gives a unit that answers nothing.
Imports System.Runtime.InteropServices
Imports System.Threading

Module Transponder

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc")> Private Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function read(ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Function write(ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Function symlink(ByVal target As String, ByVal linkpath As String) As Integer
    End Function
    <DllImport("libc")> Private Function unlink(ByVal path As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    ''' <summary>
    ''' The unit's state, in the text the replies carry.
    ''' </summary>
    Private ReadOnly State As New Dictionary(Of String, String) From {
        {"mmsi", "000000000"}, {"callsign", ""}, {"name", ""}, {"a", "0"}, {"b", "0"}, {"c", "0"}, {"d", "0"},
        {"type", "37"}, {"srmflag", "00"}, {"srmcode", "00"}, {"vendor", "@@@@@@@"}, {"ven", "AB,12,345678"},
        {"ser", "0D36"}, {"swf", "3.1.9"}, {"fpga", "12"}, {"sno", "SN12345678"}, {"led", "01"},
        {"adc", "10,2,60,58,256,213,0168"}, {"txs", "0000"}, {"alm", "00"}, {"ger", "00"}, {"pwr", "01"},
        {"rate", "18,01"}, {"sbas", "00"}, {"stxtflag", "00"}, {"stxt", "MAYDAY MAYDAY"}, {"gpsdata", "0"}, {"power", "on"}}

    Private Master As Integer
    Private ReadOnly WriteLock As New Object
    Private TrafficFile As String = ""
    Private Traffic As Thread
    Private Unlocked As Boolean
    Private BootMode As Boolean
    Private HexLines As Integer

    Sub Main(ByVal args() As String)
        For Each arg As String In args.Skip(1)
            If arg.Contains("=") Then
                State(arg.Substring(0, arg.IndexOf("="))) = arg.Substring(arg.IndexOf("=") + 1)
            Else
                TrafficFile = arg
            End If
        Next

        Master = posix_openpt(O_RDWR Or O_NOCTTY)
        grantpt(Master)
        unlockpt(Master)
        Dim slave As String = Marshal.PtrToStringAnsi(ptsname(Master))
        Process.Start("stty", "-F " & slave & " raw -echo").WaitForExit()
        ' Held open so that the pty stays up while the program opens and closes its end.
        open(slave, O_RDWR Or O_NOCTTY)
        unlink(args(0))
        symlink(slave, args(0))
        Console.WriteLine("Serving " & args(0) & " (" & slave & ")")

        Dim buffer(4095) As Byte
        Dim line As New Text.StringBuilder
        Do
            Dim count As Integer = read(Master, buffer, New IntPtr(buffer.Length)).ToInt32()
            If count <= 0 Then
                Thread.Sleep(50)
                Continue Do
            End If
            For i As Integer = 0 To count - 1
                If buffer(i) = 10 Then
                    Receive(line.ToString().TrimEnd(ChrW(13)))
                    line.Clear()
                Else
                    line.Append(ChrW(buffer(i)))
                End If
            Next
        Loop
    End Sub

    Private Function Checksum(ByVal sentence As String) As String
        Dim sum As Integer = 0
        For Each c As Char In sentence.Substring(1).Split("*"c)(0)
            sum = sum Xor AscW(c)
        Next
        Return sum.ToString("X2")
    End Function

    Private Sub Send(ByVal line As String)
        Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(line & vbCrLf)
        SyncLock WriteLock
            write(Master, bytes, New IntPtr(bytes.Length))
        End SyncLock
    End Sub

    Private Sub Reply(ByVal sentence As String)
        Send(sentence & "*" & Checksum(sentence))
    End Sub

    Private Sub Receive(ByVal line As String)
        If line = "" Then Return
        Console.WriteLine("< " & line)
        If State("power") = "off" Then Return
        If TrafficFile <> "" AndAlso Traffic Is Nothing Then
            Traffic = New Thread(AddressOf PlayTraffic) With {.IsBackground = True}
            Traffic.Start()
        End If

        If line.StartsWith(":") Then
            Bootloader(line)
            Return
        End If
        Dim body As String = line
        If line.Contains("*") Then
            body = line.Substring(0, line.IndexOf("*"))
            If Not line.Substring(line.IndexOf("*") + 1).StartsWith(Checksum(line)) Then
                Console.WriteLine("  bad checksum, ignored")
                Return
            End If
        End If

        Dim f() As String = body.Split(","c)
        If f(0) = "$DUAIQ" Then
            Query(f(1))
        ElseIf f(0) = "$PSRT" AndAlso f(1) = "012" Then
            Unlocked = True
        ElseIf f(0) = "$PSRT" AndAlso f(1) = "013" Then
            If BootMode Then Send(" - FPGA ISP bootloader")
        ElseIf Not Unlocked Then
            Console.WriteLine("  not unlocked, ignored")
        Else
            Unlocked = False
            Setting(f)
        End If
    End Sub

    Private Sub Query(ByVal item As String)
        Select Case item
            Case "SSD"
                Reply("$AISSD," & State("callsign").PadRight(7, "@"c) & "," & State("name").PadRight(20, "@"c) & "," &
                      State("a") & "," & State("b") & "," & State("c") & "," & State("d") & ",1,0")
            Case "010"
                Reply("$PSRT,010,,," & State("mmsi"))
            Case "SRM"
                Reply("$PSRT,SRM," & State("srmflag") & "," & State("srmcode") & "," & State("vendor").PadRight(7, "@"c))
            Case "VSD"
                Reply("$AIVSD," & State("type") & ",,,,,,,,")
            Case "SER"
                Reply("$PSRT,SER,,," & State("ser"))
            Case "SWF"
                Reply("$PSRT,SWF," & State("swf") & "," & State("fpga"))
            Case "STXT"
                Reply("$PSRT,STXT," & State("stxtflag") & "," & State("stxt").PadRight(14, "@"c))
            Case "UBV"
                Reply("$GPTXT,01,01,02,ROM CORE 1.00 (59842)")
            Case "VEN", "SNO", "LED", "ADC", "TXS", "ALM", "GER", "SBAS", "RATE"
                Reply("$PSRT," & item & "," & State(item.ToLower()))
        End Select
    End Sub

    Private Sub Setting(ByVal f() As String)
        Select Case f(0) & "," & f(1)
            Case "$PSRT,010"
                State("mmsi") = f(4)
            Case "$PSRT,SRM"
                State("srmflag") = f(2)
                State("srmcode") = f(3)
                State("vendor") = f(4)
            Case "$PSRT,ALM"
                State("alm") = "0" & f(2).Substring(f(2).Length - 1)
            Case "$PSRT,GER", "$PSRT,PWR", "$PSRT,SBAS"
                State(f(1).ToLower()) = f(2)
            Case "$PSRT,RATE"
                State("rate") = f(2) & "," & f(3).PadLeft(2, "0"c)
            Case "$PSRT,STXT"
                State("stxtflag") = f(2)
                State("stxt") = f(3)
            Case "$PSRT,TRG"
                ' Silent mode: transmitter off by NMEA command (status 8), or on again.
                If f(2) = "02" Then State("txs") = If(f(3) = "33", "0008", "0000")
            Case "$PSRT,SER", "$PSRT,GPSDATA"
                State(f(1).ToLower()) = f(4)
            Case "$PSRT,RST"
                BootMode = True
                Reset()
            Case Else
                If f(0) = "$AISSD" Then
                    State("callsign") = f(1)
                    State("name") = f(2)
                    State("a") = f(3)
                    State("b") = f(4)
                    State("c") = f(5)
                    State("d") = f(6)
                ElseIf f(0) = "$AIVSD" Then
                    State("type") = f(1)
                End If
        End Select
    End Sub

    Private Sub Bootloader(ByVal record As String)
        If Not BootMode Then Return
        If record = ":00000005FB" Then
            HexLines = 0
            Send(" Application area erased")
        ElseIf record = ":0000000EF2" Then
            Console.WriteLine("  " & HexLines & " hex lines received")
            BootMode = False
            Reset()
        Else
            HexLines += 1
        End If
    End Sub

    Private Sub Reset()
        Thread.Sleep(300)
        Reply("$PSRT,VER," & State("swf"))
    End Sub

    Private Sub PlayTraffic()
        Do
            For Each line As String In IO.File.ReadAllLines(TrafficFile)
                Send(line)
                Thread.Sleep(200)
            Next
        Loop
    End Sub

End Module
