''' <summary>
''' Provides standalone conversion helpers with no shared state: parsing comma decimals, converting
''' between binary text and numbers, remapping selected character codes to German letters and
''' symbols, turning hex-dump text into raw characters, XOR checksums, a blocking delay, digit
''' filtering, and a code built from the current date and time. Each routine works only on its own
''' arguments, so no call order is needed; KommazuPunkt alone returns its result through a ByRef
''' argument.
''' </summary>
Module Coding
    Public Sub KommazuPunkt(ByVal z As String, ByRef Zahl As System.Single)
        Dim Pos As String
        Zahl = 0
        Pos = InStr(z, ",")
        ' Only the first comma is replaced, and Val reads only up to the first character it cannot
        ' parse, so "3,5" gives 3.5 and "1,2,3" gives 1.2.
        If Pos > 0 Then Mid(z, Pos) = "."
        Zahl = Val(z)
    End Sub
    Function Dezimalwert(ByVal bin As String) As Integer
        Dim i As Integer
        Dim wert As Integer

        wert = 0
        ' The character at position Len+1-i gets weight 2^(i-1), so the leftmost character weighs
        ' most: "101" gives 4+0+1 = 5.
        For i = Len(bin) To 1 Step -1
            wert = wert + (Val(Mid(bin, Len(bin) + 1 - i, 1)) * 2 ^ (i - 1))
        Next i
        Dezimalwert = wert
    End Function
    Function Umlaut(ByVal x As String) As String
        Dim y, z As String
        Dim i As Integer
        Dim znr As Integer
        ' Characters not in y are skipped, and ones in y only change when their code matches a
        ' branch below.
        y = Chr(132) & Chr(148) & ChrW(129) & "Ž™šáæøú"
        For i = 1 To Len(x)
            If Not InStr(y, Mid(x, i, 1)) = 0 Then
                znr = Asc(Mid(x, i, 1))
                If znr = 132 Then
                    '                ae   84h
                    Mid(x, i, 1) = "ä"
                ElseIf znr = 148 Then
                    '                oe   94h
                    Mid(x, i, 1) = "ö"
                ElseIf znr = 129 Then
                    '                ue   81h
                    Mid(x, i, 1) = "ü"
                ElseIf znr = 142 Then
                    '                AE   8Eh
                    Mid(x, i, 1) = "Ä"
                ElseIf znr = 153 Then
                    '                OE   99h
                    Mid(x, i, 1) = "Ö"
                ElseIf znr = 154 Then
                    '                UE   9Ah
                    Mid(x, i, 1) = "Ü"
                ElseIf znr = 225 Then
                    '                ss   E1h
                    Mid(x, i, 1) = "ß"
                ElseIf znr = 230 Then
                    '                my   E6h
                    Mid(x, i, 1) = "µ"
                ElseIf znr = 248 Then
                    '                dg   F8h
                    Mid(x, i, 1) = "°"
                ElseIf znr = 250 Then
                    '                mi   FAh
                    Mid(x, i, 1) = "*"
                End If
            End If
        Next i
        Umlaut = x
    End Function
    Function HexDumpFilter(ByVal Text As String) As String
        Dim i, n As Integer
        Dim zf, ZF2 As String
        Dim Puffer As String
        Dim Filt As String
        Dim Bereinigt As String
        Dim Templ As String

        Filt = " " & vbCrLf
        Puffer = ""
        Templ = ""
        Bereinigt = ""
        ' Spaces, CR and LF are removed so a dump like "41 42" becomes "4142".
        For i = 1 To Len(Text)
            zf = Mid(Text, i, 1)
            If InStr(Filt, zf) <= 0 Then Bereinigt = Bereinigt & zf
        Next i
        n = Len(Bereinigt) / 2
        ' An odd count shows the message and returns an empty string.
        If Len(Bereinigt) Mod 2 <> 0 Then
            MsgBox("Number of characters is odd. Please improve.", MsgBoxStyle.Exclamation)
        Else
            For i = 1 To n
                ' Each pair becomes one character, so "4142" gives "AB".
                ZF2 = "&H" & Mid(Bereinigt, (i * 2) - 1, 2)
                Puffer = Puffer & Chr(Val(ZF2))
            Next i
            Templ = Puffer
        End If
        HexDumpFilter = Templ
    End Function
    Function DezAusHexWert(ByVal Zahl As String) As Long
        ' Negative 16-bit input is shifted by 65536, so "-1" gives 65535.
        If Val(Zahl) < 0 Then
            DezAusHexWert = 65536 + Val(Zahl)
        Else
            DezAusHexWert = Val(Zahl)
        End If
    End Function
    Public Sub wart(ByVal Sec)
        Dim uhr As New Stopwatch
        uhr.Start()
        ' Spins without yielding, blocking the calling thread and keeping a core busy; Sec is in
        ' seconds and may be fractional, so 0.5 waits 500 ms.
        Do
        Loop While uhr.ElapsedMilliseconds < Sec * 1000
    End Sub

    Function DoChecksum(ByVal x As String) As String
        Dim slcs As String
        Dim i As Integer

        ' x must not be empty, since Asc on an empty string raises an exception.
        slcs = Asc(Left(x, 1))

        For i = 2 To Len(x)
            slcs = CLng(slcs) Xor Asc(Mid(x, i, 1))
        Next i
        ' XOR of all character codes as two upper-case hex digits, left-padded, so "AB" gives 65
        ' Xor 66 = 3 and "03".
        DoChecksum = Right("0" & Hex(slcs), 2)
    End Function
    Function Dualwert(ByVal dez As String) As String
        Dim Zahl As Integer
        Dim Stelle As Integer
        Dim binaer As String

        Zahl = Val(dez)
        binaer = ""
        ' Gives eight bits with a space after the high nibble, so 10 gives "0000 1010"; values
        ' over 255 give all ones and negatives all zeros.
        For Stelle = 7 To 0 Step -1
            If Zahl - 2 ^ Stelle < 0 Then
                binaer = binaer & "0"
            Else
                binaer = binaer & "1"
                Zahl = Zahl - (2 ^ Stelle)
            End If
            If Stelle = 4 Then binaer = binaer & " "
        Next Stelle
        Dualwert = binaer
    End Function
    Function Filter(ByVal Text) As String
        Dim i As Integer
        Dim Komma As Boolean
        Dim ZW, Templ As String

        Komma = False
        Templ = ""
        For i = 1 To Len(Text)
            ZW = Mid(Text, i, 1)
            ' Only the first period is kept and anything besides digits is dropped, so "a1.2.3"
            ' gives "1.23".
            If InStr(".", ZW) > 0 And Komma = False Then
                Komma = True
                Templ = Templ & ZW
            End If
            If InStr("0123456789", ZW) > 0 Then
                ' Zahl ?
                Templ = Templ & ZW
            End If
        Next i
        Filter = Templ
    End Function
    Function DoRegist() As String
        Dim x As String
        Dim zw As String
        Dim Bezeichnung As String
        Dim GueltDat As String

        ' The layout of Now follows the current culture; with a text like "ab.cd.ef" the two steps
        ' below remove the separators and leave "abcdef".
        x = Now
        x = Left(x, 8)
        x = Left((x), 2) + Right((x), 5)
        x = Left((x), 4) + Right((x), 2)
        zw = Right(Now, 8)
        zw = Left(zw, 2) + Right(zw, 5)
        zw = Left(zw, 4) + Right(zw, 2)

        Bezeichnung = "123456"
        GueltDat = "123456"
        ' Both six-character strings are reversed, so times "gh:ij:kl" and dates "ab.cd.ef" yield
        ' "lkjihg.fedcba".
        For i As Integer = 1 To 6
            Mid(Bezeichnung, i, 1) = Mid(x, 7 - i, 1)
            Mid(GueltDat, i, 1) = Mid(zw, 7 - i, 1)
        Next i

        DoRegist = GueltDat & "." & Bezeichnung
    End Function

End Module
