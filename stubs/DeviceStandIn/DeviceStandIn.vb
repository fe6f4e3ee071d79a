' Stand-in for the temperature controller (TTM200 / TTM210 / TTM04SP) on an RS-232C line, for use
' where no controller is at hand. It reads request frames on standard input and answers on
' standard output, so socat can put it on a pseudo-terminal named COM1:
'   socat pty,raw,echo=0,link=COM1 EXEC:"mono DeviceStandIn.exe TTM200"
' Usage: DeviceStandIn.exe [TTM200|TTM210|TTM04SP] [version]
' Frames (see the program's uRs232cControl): STX aa op ccc data ETX [BCC]; BCC = XOR of STX..ETX.
' It keeps a value and a blind state per command, answers R/L with ACK + command + value,
' stores W/B, answers VER/TTM for its model, and follows W COM/ADR/RES so that the program's
' reopen with new settings still meets it. PV1 and the other live reads drift over time.
Imports System.IO

Module DeviceStandIn
    Const STX As Byte = 2, ETX As Byte = 3, ACK As Byte = 6, NAK As Byte = &H15

    ' TTM200/210 start values that are not "00000": the program's own defaults (IsInitData200
    ' against its command list; for IN2..LOC the value list runs one slot early, so the value
    ' is taken one slot back).
    Const Defaults200 As String = "IN2=00018;SLH=01200;FSH=10000;FSL=-10000;FH2=01200;TH1=01200;O2F=00002;TH2=01200;" & _
        "O3F=00002;O4F=00002;O5F=00002;O6F=00002;O7F=00002;CNT=00001;MH1=01000;MH2=01000;TUN=00001;" & _
        "TYP=00001;PVG=01000;PX2=01200;PY2=01200;PG2=01000;BKH=00007;BMD=00001;M1G=01000;ATG=00010;" & _
        "ATC=00002; P1=00030; T1=00200;ARW=01100; C1=00001;M2G=01000; P2=00100; T2=00200; C2=00001;" & _
        "VLT=00030;VDB=00010;ASP=00500;SFM=01000;1MS=01000;2MS=01000;TR1=00001;TR2=00001;CI1=00001;" & _
        "CI2=00001;TMF=00001; HM=00001; TC=00001;TM2=00001;HM2=00001;TC2=00001;TM3=00001;HM3=00001;" & _
        "TC3=00001;COM= B8N2;BPS=00096;ADR=00001;MOD=00001;PAS=0000;E1D=00002;E2D=00001;E3D=00001;" & _
        "E4D=00001;BLD=00001;ADL=00001;ADH=00002;PVC=00001;PR1=  oFF;PR2=  oFF;PR3=  oFF;PR4=  oFF;" & _
        "PR5=  oFF;PR6=  oFF;PR7=  oFF;PR8=  oFF;PR9=  oFF;PRA=  oFF;PRB=  oFF;PRC=  oFF;PRD=  oFF;" & _
        "PRE=  oFF;PRF=  oFF;PRG=  oFF;B01=  CNt;B02=  oFF;B03=  oFF;B04=  oFF;B05=  oFF;B06=  oFF;" & _
        "B07=  oFF;B08=  oFF;B09=  oFF;B10=  oFF;B11=  oFF;B12=  oFF;B13=  oFF;B14=  oFF;B15=  oFF;" & _
        "B16=  oFF;WAI=00002;SPN=00008;RST=00001;EST=00009; SC=00001;PM1=01200;PM2=01200;PM3=01200;" & _
        "PM4=01200;PM5=01200;PM6=01200;PM7=01200;ASC=00002;"
    Const Defaults04SP As String = "PR1=  OFF;PR2=  OFF;PR3=  OFF;PR4=  OFF;PR5=  OFF;PR6=  OFF;PR7=  OFF;" & _
        "PR8=  OFF;PR9=  OFF;COM= B8N2;BPS=00096;ADR=00001;CNT=00113;TUN=00001;TMF=00001;H/M=00001;"

    Private mModel As String
    Private mVersion As String
    Private ReadOnly mValues As New Dictionary(Of String, String)
    Private ReadOnly mBlind As New Dictionary(Of String, String)
    Private mBcc As Boolean = True
    Private mAddr As Integer = 1
    Private ReadOnly mClock As Stopwatch = Stopwatch.StartNew()
    Private mAtStart As Double

    Sub Main(ByVal args As String())
        mModel = If(args.Length > 0, args(0).ToUpperInvariant(), "TTM200")
        mVersion = If(args.Length > 1, args(1), If(mModel = "TTM04SP", "0A.05", "3.12"))
        Reset(True)
        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim frame As New List(Of Byte)
        Dim inFrame As Boolean = False
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            If b = STX Then
                frame.Clear()
                inFrame = True
            End If
            If Not inFrame Then Continue Do
            frame.Add(CByte(b))
            If b <> ETX Then Continue Do
            inFrame = False
            Dim bccOk As Boolean = True
            If mBcc Then
                Dim c As Integer = input.ReadByte()
                If c < 0 Then Exit Do
                bccOk = (c = Bcc(frame))
            End If
            Dim reply As Byte() = Answer(frame, bccOk)
            If reply IsNot Nothing Then
                output.Write(reply, 0, reply.Length)
                output.Flush()
            End If
        Loop
    End Sub

    ' Back to the start values; withLink = False keeps the link settings (COM, BPS, ADR).
    Private Sub Reset(ByVal withLink As Boolean)
        Dim keep As New Dictionary(Of String, String)
        For Each k As String In New String() {"COM", "BPS", "ADR"}
            If mValues.ContainsKey(k) Then keep(k) = mValues(k)
        Next
        mValues.Clear()
        mBlind.Clear()
        For Each item As String In If(mModel = "TTM04SP", Defaults04SP, Defaults200).Split(";"c)
            If item.Length > 4 Then mValues(item.Substring(0, 3)) = item.Substring(4)
        Next
        If Not withLink Then
            For Each k As String In keep.Keys
                mValues(k) = keep(k)
            Next
        End If
        ApplyLink()
    End Sub

    Private Sub ApplyLink()
        mBcc = Not Value("COM").Substring(1, 1).ToUpperInvariant().Equals("N")
        Integer.TryParse(Value("ADR"), mAddr)
    End Sub

    Private Function Bcc(ByVal bytes As List(Of Byte)) As Byte
        Dim x As Byte = 0
        For Each b As Byte In bytes
            x = x Xor b
        Next
        Return x
    End Function

    ' Builds a reply frame: STX, own address, ACK or NAK, text, ETX and, when on, the BCC.
    Private Function Reply(ByVal result As Byte, ByVal text As String) As Byte()
        Dim f As New List(Of Byte)
        f.Add(STX)
        For Each ch As Char In mAddr.ToString("00") : f.Add(CByte(AscW(ch))) : Next
        f.Add(result)
        For Each ch As Char In text : f.Add(CByte(AscW(ch) And &HFF)) : Next
        f.Add(ETX)
        If mBcc Then f.Add(Bcc(f))
        Return f.ToArray()
    End Function

    ' Values belong to the bank selected by BNK (bank 0 is the plain store); other banks fall
    ' back to bank 0 for commands never written there.
    Private Function Key(ByVal cmd As String) As String
        Dim bank As String = If(mValues.ContainsKey("BNK"), mValues("BNK"), "00000")
        If cmd = "BNK" OrElse bank = "00000" Then Return cmd
        Return cmd & "@" & bank
    End Function

    Private Function Value(ByVal cmd As String) As String
        If mValues.ContainsKey(Key(cmd)) Then Return mValues(Key(cmd))
        If mValues.ContainsKey(cmd) Then Return mValues(cmd)
        Return "00000"
    End Function

    Private Function Num(ByVal v As Integer) As String
        If v < 0 Then Return "-" & Math.Min(-v, 9999).ToString("0000")
        Return Math.Min(v, 99999).ToString("00000")
    End Function

    ' Live readings: PV follows SV with a slow swing, MV and the outputs follow PV's error.
    Private Function Live(ByVal cmd As String) As String
        Dim t As Double = mClock.Elapsed.TotalSeconds
        Dim sv As Integer = 0
        Integer.TryParse(Value("SV1"), sv)
        Dim pv As Integer = sv + CInt(40 * Math.Sin(t * 2 * Math.PI / 60) + 6 * Math.Sin(t * 2 * Math.PI / 7))
        Dim mv As Integer = Math.Max(0, Math.Min(1000, 500 + 10 * (sv - pv)))
        Select Case cmd
            Case "PV1" : Return Num(pv)
            Case "PV2" : Return Num(pv + 15)
            Case "CSV" : Return Num(sv)
            Case "MV1" : Return Num(mv)
            Case "MV2" : Return Num(1000 - mv)
            Case "OM1", "OM2", "EM1"
                Dim s As String = If(pv < sv, "1", "0") & If(pv >= sv, "1", "0") & If(mv > 800, "1", "0") & If(mv < 200, "1", "0")
                Return If(cmd = "OM1", s & "0", If(cmd = "OM2", "0" & s, s.Substring(2) & "000"))
            Case " AT"
                ' Auto-tuning, once started, ends by itself after 30 s.
                If Value(" AT") = "00001" AndAlso t - mAtStart > 30 Then mValues(Key(" AT")) = "00000"
                Return Value(" AT")
        End Select
        Return Nothing
    End Function

    Private Function Answer(ByVal frame As List(Of Byte), ByVal bccOk As Boolean) As Byte()
        Dim text As New System.Text.StringBuilder
        For i As Integer = 1 To frame.Count - 2
            text.Append(ChrW(frame(i)))
        Next
        Dim s As String = text.ToString()
        Dim addr As Integer
        If s.Length < 2 OrElse Not Integer.TryParse(s.Substring(0, 2), addr) OrElse addr <> mAddr Then Return Nothing
        If Not bccOk Then Return Reply(NAK, "5")
        If s.Length < 6 Then Return Reply(NAK, "4")
        Dim op As String = s.Substring(2, 1)
        Dim cmd As String = s.Substring(3, 3)
        Dim data As String = s.Substring(6)
        Select Case op
            Case "R"
                If cmd = "TTM" Then Return Reply(ACK, If(mModel = "TTM210", "215RPARA-", If(mModel = "TTM04SP", "04SP0", "25QRPARA-")))
                If cmd = "VER" Then Return Reply(ACK, "VER" & mVersion)
                Dim v As String = Live(cmd)
                Return Reply(ACK, cmd & If(v, Value(cmd)))
            Case "L"
                Return Reply(ACK, cmd & If(mBlind.ContainsKey(cmd), mBlind(cmd), "00001"))
            Case "B"
                mBlind(cmd) = data
                Return Reply(ACK, "")
            Case "W"
                ' The reply goes out with the settings in force before this write.
                Dim r As Byte() = Reply(ACK, "")
                Write(cmd, data)
                Return r
        End Select
        Return Reply(NAK, "4")
    End Function

    Private Sub Write(ByVal cmd As String, ByVal data As String)
        If data.Length = 0 Then Return          ' a bare command such as STR
        Select Case cmd
            Case "RES"
                If data <> "17600" Then
                    mValues("RES") = data
                ElseIf Value("RES") = "00000" Then
                    Reset(True)                    ' mode 0: link back to 9600/8/N/2, BCC on, address 1
                Else
                    Reset(False)
                End If
                Return
            Case "INI"
                If data = "17600" Then Reset(False)
                Return
            Case "BKU"
                Return
            Case " AT"
                mAtStart = mClock.Elapsed.TotalSeconds
        End Select
        mValues(Key(cmd)) = data
        If cmd = "COM" OrElse cmd = "ADR" Then ApplyLink()
    End Sub
End Module
