' Stand-in for a WD5 soil sensor (5WET, 5WT or 5WTA) behind a WD5-USB adapter or a WD5-MON
' logger. It opens a pseudo-terminal, links it as a serial port and answers the commands that
' WD5 Monitor sends, each reply ending in CR LF but the stored records, which go out as raw bytes.
'   --port PATH         the link (/dev/ttyUSB0)
'   --model TYPE        5WET, 5WT or 5WTA (5WET)
'   --serial NUMBER     8 characters (12345678)
'   --version NNN       sensor version, 123 shows as 1.23 (123)
'   --monitor NNN       WD5-MON version (123)
'   --readings LIST     signed values per reading, ";" between readings, handed out in turn
'   --records N         how many readings the WD5-MON holds as stored records (all of them)
'   --no-sensor         the adapter is there but no sensor answers
'   --mon               the program it starts sees a WD5-MON (WD5_MON=1 for the adapter stand-in)
'   -- PROGRAM ARGS     starts the program and ends when it closes; else ends with its input
Module Sensor

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function open(path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function read(fd As Integer, buffer As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function write(fd As Integer, buffer As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function symlink(target As String, path As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlink(path As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    Private Master As Integer
    Private Model As String = "5WET"
    Private Serial As String = "12345678"
    Private Version As String = "123"
    Private Monitor As String = "123"
    Private Readings As New List(Of String)
    Private Records As Integer = -1
    Private NextReading As Integer
    Private Silent As Boolean

    Function Main(args As String()) As Integer
        Dim port As String = "/dev/ttyUSB0"
        Dim mon As Boolean = False
        Dim program As String() = {}
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i)
                Case "--port" : i += 1 : port = args(i)
                Case "--model" : i += 1 : Model = args(i).PadRight(4)
                Case "--serial" : i += 1 : Serial = args(i)
                Case "--version" : i += 1 : Version = args(i)
                Case "--monitor" : i += 1 : Monitor = args(i)
                Case "--readings" : i += 1 : Readings.AddRange(args(i).Split(";"c))
                Case "--records" : i += 1 : Records = CInt(args(i))
                Case "--mon" : mon = True
                Case "--no-sensor" : Silent = True
                Case "--" : program = args.Skip(i + 1).ToArray() : Exit While
                Case Else
                    Console.Error.WriteLine("unknown option " & args(i))
                    Return 2
            End Select
            i += 1
        End While
        If Readings.Count = 0 Then
            Readings.Add(If(Model = "5WT ", "+55.4+21.5", If(Model = "5WTA", "+55.4+21.5+0.01-0.02+0.98", "+55.4+0.80-3.2")))
        End If
        If Records < 0 Then Records = Math.Min(Readings.Count, 20)

        Master = posix_openpt(O_RDWR Or O_NOCTTY)
        If Master < 0 OrElse grantpt(Master) <> 0 OrElse unlockpt(Master) <> 0 Then
            Console.Error.WriteLine("no pseudo-terminal: errno " & Marshal.GetLastWin32Error())
            Return 1
        End If
        Dim slaveName As String = Marshal.PtrToStringAnsi(ptsname(Master))
        ' Kept open so that the master stays readable while the program closes and reopens the port.
        Dim slave As Integer = open(slaveName, O_RDWR Or O_NOCTTY)
        unlink(port)
        If symlink(slaveName, port) <> 0 Then
            Console.Error.WriteLine("cannot link " & port & ": errno " & Marshal.GetLastWin32Error())
            Return 1
        End If
        Dim server As New Thread(AddressOf Serve) With {.IsBackground = True}
        server.Start()
        Console.WriteLine("WD5 sensor stand-in " & Model & " on " & port & " (" & slaveName & ")")
        Console.Out.Flush()

        If program.Length > 0 Then
            Dim start As New ProcessStartInfo(program(0), String.Join(" ", program.Skip(1).Select(Function(a) """" & a & """"))) With {.UseShellExecute = False}
            If mon Then start.EnvironmentVariables("WD5_MON") = "1"
            Process.Start(start).WaitForExit()
        Else
            Console.In.ReadToEnd()
        End If
        unlink(port)
        Return 0
    End Function

    Private Sub Serve()
        Dim one(0) As Byte
        Dim command As New StringBuilder
        While read(Master, one, New IntPtr(1)).ToInt64() = 1
            If Silent Then
                Continue While
            ElseIf one(0) = AscW("!"c) Then
                Answer(command.ToString())
                command.Clear()
            ElseIf one(0) >= &H20 Then
                command.Append(ChrW(one(0)))
            End If
        End While
    End Sub

    Private Sub Answer(command As String)
        If command = "?" Then
            Send("0" & vbCrLf)
            Return
        End If
        Dim address As String = command.Substring(0, 1)
        Select Case command.Substring(1)
            Case "I"
                Send(address & "13" & "SENSOR  " & Model.PadRight(6) & Version & Serial & vbCrLf)
            Case "M"
                Send(address & "001" & Values(Readings(NextReading Mod Readings.Count)).Count & vbCrLf & address & vbCrLf)
            Case "D0"
                Send(address & Readings(NextReading Mod Readings.Count) & vbCrLf)
                NextReading += 1
            Case "Y00"
                Send(address & Monitor & vbCrLf)
            Case Else
                Dim slot As Integer = CInt(command.Substring(2))
                Send(StoredRecord(address, slot))
        End Select
    End Sub

    ''' <summary>
    ''' Record n of the WD5-MON: the address byte, moisture x10, EC x100 and temperature x10, two
    ''' bytes each, high first, then an end byte; past the last record, eight 0xFF bytes.
    ''' </summary>
    Private Function StoredRecord(address As String, slot As Integer) As Byte()
        If slot > Records Then Return Enumerable.Repeat(CByte(&HFF), 8).ToArray()
        Dim v As List(Of Double) = Values(Readings((slot - 1) Mod Readings.Count))
        Dim ec As Double = If(Model = "5WET", v(1), 0)
        Dim temperature As Double = If(Model = "5WET", v(2), v(1))
        Dim record As New List(Of Byte) From {CByte(AscW(address))}
        For Each word As Integer In {CInt(v(0) * 10), CInt(ec * 100), CInt(temperature * 10)}
            record.Add(CByte((word >> 8) And &HFF))
            record.Add(CByte(word And &HFF))
        Next
        record.Add(0)
        Return record.ToArray()
    End Function

    Private Function Values(reading As String) As List(Of Double)
        Return Regex.Matches(reading, "[+-][0-9.]+").Cast(Of Match)().
            Select(Function(m) Double.Parse(m.Value, Globalization.CultureInfo.InvariantCulture)).ToList()
    End Function

    Private Sub Send(text As String)
        Send(Encoding.ASCII.GetBytes(text))
    End Sub

    Private Sub Send(bytes As Byte())
        write(Master, bytes, New IntPtr(bytes.Length))
    End Sub
End Module
