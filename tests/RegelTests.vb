''' <summary>
''' Plays the device by hand on the cable's far end to test the tool's read retries and the
''' terminal's control codes. It then checks that the image built by DoSend parses back through
''' ZerlegSatz, including a value too wide for its field and a type mismatch.
''' </summary>
Public Class RegelTests
    Private Const Ack As Char = ChrW(6)
    Private Const Nak As Char = ChrW(21)
    Private Const Esc As String = ChrW(27)

    ''' <summary>
    ''' Plays the device for one Read on the cable's other end: echoes R, answers the ACK with ACK,
    ''' then sends the given blocks, each after the tool's reply to the one before, and records
    ''' the replies.
    ''' </summary>
    Private Shared Function SpieleLesen(k As Kabel, Bloecke As String(), Antworten As Text.StringBuilder) As Threading.Thread
        ' A separate thread is needed because the tool's read runs while Klicke holds the test
        ' thread.
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              Using p As New IO.Ports.SerialPort(k.Geraet) With {.ReadTimeout = 5000}
                                                  p.Open()
                                                  ' The first byte is the tool's R command, and the
                                                  ' second ReadChar takes the tool's ACK.
                                                  p.ReadChar()
                                                  p.Write("R")
                                                  p.ReadChar()
                                                  p.Write(Ack)
                                                  For Each b In Bloecke
                                                      p.Write(b)
                                                      ' Each block waits for the tool's one-byte ACK or
                                                      ' NAK before the next one is sent.
                                                      Antworten.Append(ChrW(p.ReadChar()))
                                                  Next
                                              End Using
                                          Catch ex As Exception
                                              ' Exceptions such as a read timeout are appended to
                                              ' the replies rather than ending the thread unseen.
                                              Antworten.Append(ex.Message)
                                          End Try
                                      End Sub)
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub LesenWiederholtGenakteBloeckeUndBrichtAb()
        Dim Bild = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eeprom.txt")).Trim
        ' Builds the 16 blocks as the device program does: hex block number 0 to F, a colon, 64
        ' image characters and two checksum digits.
        Dim Gut = Enumerable.Range(0, 16).Select(Function(n) Hex(n) & ":" & Bild.Substring(n * 64, 64)).Select(Function(b) b & DoChecksum(b)).ToArray
        ' The same block 0 with "XX" in place of its checksum, so the tool must reject it.
        Dim Falsch = "0:" & Bild.Substring(0, 64) & "XX"
        Using k As New Kabel(False), f = Starte(k.Port)
            Laden(f, Kabel.Beispiel)

            Dim Antworten As New Text.StringBuilder
            Dim t = SpieleLesen(k, {Falsch}.Concat(Gut).ToArray, Antworten)
            Assert.Equal("READING SUCCESFUL", Klicke(f.btnParamRead))
            t.Join()
            ' One NAK for the bad copy of block 0, then an ACK for each of the 16 good blocks, so
            ' the resent block was accepted.
            Assert.Equal(Nak & StrDup(16, Ack), Antworten.ToString)
            ' 320 is the device image's first value, replacing the file's 300.
            Assert.Equal("320", f.dgvParameter.Rows(0).Cells(3).Value)

            Antworten.Clear()
            t = SpieleLesen(k, Enumerable.Repeat(Falsch, 6).ToArray, Antworten)
            ' Six bad copies of block 0 in a row end the read with an error instead of a timeout.
            Assert.Equal("READING ERROR", Klicke(f.btnParamRead))
            t.Join()
            Assert.Equal(StrDup(6, Nak), Antworten.ToString)

            ' The tool gets its echo and ACK but no block, so its block read times out.
            t = SpieleLesen(k, {}, Antworten)
            Assert.Equal("TIMEOUT ERROR READ BLOCK", Klicke(f.btnParamRead))
            t.Join()
        End Using
    End Sub

    <Fact>
    Public Sub TerminalVerstehtDieSteuercodes()
        Using k As New Kabel(False), f = Starte(k.Port), p As New IO.Ports.SerialPort(k.Geraet)
            p.Open()
            ZeigeTerminal(f)
            Dim Zeile = Function(z As Integer) CStr(f.txtLCD.Items(z))
            Dim Sende = Sub(Text As String, Bis As Func(Of Boolean))
                            p.Write(Text)
                            Warte(Bis, 5)
                        End Sub

            ' ESC Y takes row and column each offset by 32, here row 5 and column 8, and every
            ' line is 80 characters wide.
            Sende(Esc & "Y" & ChrW(32 + 5) & ChrW(32 + 8) & "AB" & vbCr, Function() Zeile(5).Trim = "AB")
            Assert.Equal(Space(8) & "AB" & Space(70), Zeile(5))
            ' Form feed (12) blanks every line.
            Sende(ChrW(12), Function() Zeile(5).Trim = "")
            Assert.All(f.txtLCD.Items.Cast(Of String), Sub(z) Assert.Equal(Space(80), z))

            Sende("ABC", Function() Zeile(0).StartsWith("ABC"))
            ' Backspace moves the cursor from column 3 to 2, and the three spaces then overwrite
            ' columns 2 to 4, leaving "A" and "B".
            Sende(ChrW(8) & "   ", Function() Zeile(0)(2) = " "c)
            Assert.Equal("A"c, Zeile(0)(0))
            Assert.Equal(Space(77), Zeile(0).Substring(3))

            Using d As New Dialoge
                ' Backspacing right after positioning at column 5 of rows 0 and 7 must raise no
                ' message box, and the Z on row 1 marks that all of it was processed.
                Sende("HELLO" & vbCr & ChrW(12) & Esc & "Y" & ChrW(32) & ChrW(32 + 5) & ChrW(8) & "   " &
                      Esc & "Y" & ChrW(32 + 7) & ChrW(32 + 5) & ChrW(8) & "   " & Esc & "Y" & ChrW(33) & ChrW(32) & "Z" & vbCr,
                      Function() Zeile(1).StartsWith("Z"))
                Assert.Equal("", d.Alle)
            End Using
            Assert.Equal(Space(80), Zeile(0))
            Assert.Equal(Space(80), Zeile(7))
            ' ESC H also clears the screen.
            Sende(Esc & "H", Function() Zeile(0).Trim = "")
            Sende(Esc & "Y" & ChrW(32 + 23) & ChrW(32) & "X", Function() Zeile(23).StartsWith("X"))
            ' A line feed on row 23 scrolls the screen up: X moves to row 22, Y lands on row 23
            ' and row 24 stays blank.
            Sende(vbLf & "Y", Function() Zeile(23).Trim = "Y")
            Assert.Equal("X" & Space(79), Zeile(22))
            Assert.Equal(Space(80), Zeile(24))
        End Using
    End Sub

    <Fact>
    Public Sub DoSendBautDasBildDasZerlegSatzLiest()
        Using f = Starte()
            Laden(f, Kabel.Beispiel)
            f.dgvParameter.Rows(1).Cells(3).Value = "300"
            Dim Bild = f.DoSend()
            ' The image holds 1012 characters of values plus a 12-character trailer, the same
            ' layout the device program uses.
            Assert.Equal(1024, Bild.Length)
            ' 300 is hex 12C, but the second value's field keeps only 2C, which parses back as 44
            ' below.
            Assert.Equal("012C2C00FA5001003C", Bild.Substring(0, 18))
            Assert.Equal(StrDup(1012 - 18, "0"), Bild.Substring(18, 1012 - 18))
            ' The trailer is built from the form's labels rather than from the grid.
            Assert.Equal("017B012C4200", Bild.Substring(1012))

            f.lblFirm.Text = ""
            f.lblCheck.Text = ""
            Using d As New Dialoge
                f.ZerlegSatz(Bild)
                Assert.Equal("", d.Alle)
            End Using
            Assert.Equal(" 003.00", f.lblFirm.Text)
            Assert.Equal(" 42", f.lblCheck.Text)
            Assert.Equal("300", f.dgvParameter.Rows(0).Cells(3).Value)
            Assert.Equal("44", f.dgvParameter.Rows(1).Cells(3).Value)

            ' With type and firmware changed in the labels, the image carries them and parses back
            ' without any dialog.
            f.lblTypzahl.Text = "99"
            f.lblFirm.Text = " 003.01"
            Bild = f.DoSend()
            Using d As New Dialoge
                f.ZerlegSatz(Bild)
                Assert.Equal("", d.Alle)
            End Using
            Assert.Equal(" 003.01", f.lblFirm.Text)

            f.lblTypzahl.Text = "1"
            f.dgvParameter.Rows(0).Cells(3).Value = "7"
            Using d As New Dialoge
                ' An image whose type differs from the label's raises a warning and leaves the
                ' grid unchanged.
                f.ZerlegSatz(Bild)
                Assert.StartsWith("Different types! ", d.Alle)
            End Using
            Assert.Equal("7", f.dgvParameter.Rows(0).Cells(3).Value)
        End Using
    End Sub
End Class
