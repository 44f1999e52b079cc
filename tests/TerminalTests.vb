''' <summary>
''' Exercises the terminal view against the device program. Typed characters come back as echoes,
''' and the monitor draws the device's screens once a second until it is switched off. A key pressed
''' on the list box must not stop the terminal.
''' </summary>
Public Class TerminalTests

    <Fact>
    Public Sub TerminalZeigtEchoUndLoescht()
        Using k As New Kabel, f = Starte(k.Port)
            ZeigeTerminal(f)
            Assert.True(f.timRec.Enabled)
            ' Lowercase letters are not among the device program's command bytes, so each one is
            ' simply echoed.
            Tippe(f, "hallo")
            Warte(Function() CStr(f.txtLCD.Items(0)).StartsWith("hallo"))
            Assert.Equal("hallo".PadRight(80), f.txtLCD.Items(0))
            f.cmdTextClear.PerformClick()
            Assert.Equal(Space(80), f.txtLCD.Items(0))
        End Using
    End Sub

    <Fact>
    Public Sub MonitorZeigtBildschirmeDesGeraets()
        Using k As New Kabel, f = Starte(k.Port)
            ZeigeTerminal(f)
            f.cmdDiagnose.PerformClick()
            Assert.Equal("Monitor-mode on  ", f.sbrMeldung.Text)
            Warte(Function() CStr(f.txtLCD.Items(3)).Contains("Count 2"))
            ' The device writes trailer characters 0-1, 2-3 and 4-7 at row 1, column 2, hence the
            ' two leading spaces.
            Assert.Equal("  Type 01  Parameter version 7B  Firmware 012C", CStr(f.txtLCD.Items(1)).TrimEnd)
            Assert.Equal("  Count 2", CStr(f.txtLCD.Items(3)).TrimEnd)
            f.cmdDiagnose.PerformClick()
            Assert.Equal("Monitor-mode off", f.sbrMeldung.Text)
            ' Two idle seconds with no new count show that the monitor really stopped.
            Warte(Function() False, 2)
            Assert.Equal("  Count 2", CStr(f.txtLCD.Items(3)).TrimEnd)

            f.cmdDiagnose.PerformClick()
            f.btnComClose.PerformClick()
            ' With the port closed, the press fails and restores the "Monitor Start" caption.
            f.cmdDiagnose.PerformClick()
            Assert.Equal("Monitor Start", f.cmdDiagnose.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TasteAufDemBildschirmBeendetNichts()
        Using k As New Kabel, f = Starte(k.Port)
            ZeigeTerminal(f)
            Tippe(f, "xyz" & vbCr & vbLf)
            Warte(Function() CStr(f.txtLCD.Items(0)).StartsWith("xyz"))
            Dim Taste = GetType(ListBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' Sends a WM_KEYDOWN for X straight to the list box's window procedure.
            Taste.Invoke(f.txtLCD, {Message.Create(f.txtLCD.Handle, &H100, New IntPtr(Keys.X), IntPtr.Zero)})
            Tippe(f, "x")
            Warte(Function() CStr(f.txtLCD.Items(1)).StartsWith("x"))
            ' The echo continues on row 1, after the earlier CR LF.
            Assert.Equal("x".PadRight(80), f.txtLCD.Items(1))
        End Using
    End Sub
End Class
