' Stand-in for the device on the serial line (not the real device): a console program that answers
' frmStart's protocol on one end of a pseudo-terminal pair, one byte command at a time, on its own
' 1024-character parameter image (1012 characters of values, then the 12-character version
' trailer). It loads the image from its EEPROM file at start and writes it back on "P".
'   mono Geraet.exe PORT EEPROMFILE
Module Geraet
    Const Ack As Char = ChrW(6)
    Const Nak As Char = ChrW(21)
    Const Esc As Char = ChrW(27)

    Private mPort As SerialPort
    Private mBild As String
    Private mEeprom As String

    Sub Main(ByVal args() As String)
        mEeprom = args(1)
        mBild = File.ReadAllText(mEeprom).Trim
        mPort = New SerialPort(args(0), 19200, Parity.None, 8, StopBits.One)
        mPort.Open()
        Log("ready on " & args(0) & ", image from " & mEeprom)
        Do
            Dim Befehl = Lies(SerialPort.InfiniteTimeout)
            Select Case Befehl
                Case "R"c : Lesen()
                Case "W"c : Schreiben()
                Case "P"c : Speichern()
                Case "I"c : Monitor()
                Case Else : mPort.Write(Befehl)
            End Select
        Loop
    End Sub

    Private Sub Log(ByVal Text As String)
        Console.WriteLine(Now.ToString("HH:mm:ss.fff") & " " & Text)
    End Sub

    ''' <summary>The next character, or Nothing when none comes within Ms milliseconds.</summary>
    Private Function Lies(ByVal Ms As Integer) As Char
        mPort.ReadTimeout = Ms
        Try
            Return ChrW(mPort.ReadByte)
        Catch ex As TimeoutException
            Return Nothing
        End Try
    End Function

    ''' <summary>Echoes the command and waits for the tool's ACK.</summary>
    Private Function Quittiert(ByVal Befehl As String) As Boolean
        mPort.Write(Befehl)
        If Lies(2000) = Ack Then Return True
        Log(Befehl & ": no ACK")
        Return False
    End Function

    ''' <summary>XOR over all characters, two hex digits.</summary>
    Private Function Pruefsumme(ByVal Text As String) As String
        Dim Summe = 0
        For Each Zeichen In Text
            Summe = Summe Xor AscW(Zeichen)
        Next
        Return Hex(Summe).PadLeft(2, "0"c)
    End Function

    Private Sub Lesen()
        If Not Quittiert("R") Then Exit Sub
        mPort.Write(Ack)
        Dim Nr = 0
        Do While Nr < 16
            Dim Block = Hex(Nr) & ":" & mBild.Substring(Nr * 64, 64)
            mPort.Write(Block & Pruefsumme(Block))
            Select Case Lies(2000)
                Case Ack : Nr += 1
                Case Nak : Log("R: block " & Hex(Nr) & " NAK, sent again")
                Case Else
                    Log("R: no answer to block " & Hex(Nr))
                    Exit Sub
            End Select
        Loop
        Log("R: image sent")
    End Sub

    Private Sub Schreiben()
        If Not Quittiert("W") Then Exit Sub
        mPort.Write(Ack)
        Dim Neu = ""
        For Nr = 0 To 15
            Dim Block = ""
            Do While Block.Length < 68
                Dim Zeichen = Lies(2000)
                If Zeichen = Nothing Then
                    Log("W: block " & Hex(Nr) & " incomplete, image kept")
                    Exit Sub
                End If
                Block &= Zeichen
            Loop
            If Block.Substring(0, 2) <> Hex(Nr) & ":" OrElse Pruefsumme(Block.Substring(0, 66)) <> Block.Substring(66) Then
                Log("W: block " & Hex(Nr) & " wrong, image kept")
                Exit Sub
            End If
            Neu &= Block.Substring(2, 64)
        Next
        mBild = Neu
        Log("W: image taken")
    End Sub

    Private Sub Speichern()
        If Not Quittiert("P") Then Exit Sub
        mPort.Write(Ack)
        If Lies(10000) <> Ack Then
            Log("P: no second ACK, not stored")
            Exit Sub
        End If
        File.WriteAllText(mEeprom, mBild)
        mPort.Write(Ack)
        Log("P: image stored in " & mEeprom)
    End Sub

    ''' <summary>
    ''' Sends a screen about once a second (ESC H clears, ESC Y row+32 column+32 places the
    ''' cursor) until five ESC and then NAK arrive.
    ''' </summary>
    Private Sub Monitor()
        If Not Quittiert("I") Then Exit Sub
        Log("I: monitor on")
        Dim Trailer = mBild.Substring(1012)
        Dim EscZahl = 0
        Dim Zaehler = 0
        Do
            Zaehler += 1
            mPort.Write(Esc & "H" & Esc & "Y" & ChrW(32 + 1) & ChrW(32 + 2) & "Type " & Trailer.Substring(0, 2) &
                        "  Parameter version " & Trailer.Substring(2, 2) & "  Firmware " & Trailer.Substring(4, 4) & vbCr & vbLf &
                        Esc & "Y" & ChrW(32 + 3) & ChrW(32 + 2) & "Count " & Zaehler & vbCr & vbLf)
            Dim Bis = Now.AddSeconds(1)
            Do While Now < Bis
                Dim Zeichen = Lies(Math.Max(1, CInt((Bis - Now).TotalMilliseconds)))
                If Zeichen = Esc Then
                    EscZahl += 1
                ElseIf Zeichen = Nak And EscZahl >= 5 Then
                    Log("I: monitor off")
                    Exit Sub
                ElseIf Zeichen <> Nothing Then
                    EscZahl = 0
                End If
            Loop
        Loop
    End Sub
End Module
