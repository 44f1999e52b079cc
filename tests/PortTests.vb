''' <summary>
''' Opens, closes and reopens the tool's serial port and checks that the setting is kept. Without a
''' port, the buttons that need the device must answer NO CONNECTION.
''' </summary>
Public Class PortTests

    <Fact>
    Public Sub PortOeffnenSchliessenUndBaudBleibt()
        Using k As New Kabel
            Using f = Starte(k.Port), d As New Dialoge
                Assert.True(f.Comm1.IsOpen)
                f.btnComClose.PerformClick()
                Assert.False(f.Comm1.IsOpen)
                Assert.EndsWith(" not active ", f.sbrCom.Text)

                f.btnNewPort.PerformClick()
                ' The port list is refilled from the system's port names.
                Assert.Equal(IO.Ports.SerialPort.GetPortNames, f.cboComPort.Items.Cast(Of String).ToArray)

                f.cboComPort.Text = k.Port
                ' A non-numeric baud rate makes opening fail with an "Error Open" message, and the
                ' port stays closed.
                f.cboBaudRate.Text = "schnell"
                f.btnComOpen.PerformClick()
                Application.DoEvents()
                Assert.Contains("Error Open", d.Alle)
                Assert.False(f.Comm1.IsOpen)

                f.cboBaudRate.Text = "9600"
                f.btnComOpen.PerformClick()
                Assert.True(f.Comm1.IsOpen)
                Assert.Equal(k.Port & ", 9600, 8, None, 1, XOn/XOff,  active ", f.sbrCom.Text)
                ' Closing the form stores the port settings, so the next form opens the same port
                ' at 9600.
                f.Close()
            End Using
            Using f = Starte(k.Port)
                Assert.Equal(9600, f.Comm1.BaudRate)
                Assert.True(f.Comm1.IsOpen)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OhneVerbindungMeldenSchreibenSpeichernUndMonitor()
        Using f = Starte()
            Assert.EndsWith("NO CONNECTION !", Klicke(f.btnParamWrite))
            Assert.EndsWith("NO CONNECTION !", Klicke(f.btnProg))
            ' Dialoge answers any message box raised while the terminal view is shown.
            Using New Dialoge
                ZeigeTerminal(f)
            End Using
            Assert.EndsWith("NO CONNECTION !", Klicke(f.cmdDiagnose))
            Assert.Equal("Monitor Start", f.cmdDiagnose.Text)
            ' Timer1 stays enabled after the refused monitor start.
            Assert.True(f.Timer1.Enabled)
        End Using
    End Sub
End Class
