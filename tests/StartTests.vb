''' <summary>
''' Starts the program as the application framework does and checks the main window's first state.
''' It also checks that the Info button opens the About box.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartLaedtHauptfensterWieMyApplication()
        ' The stored port and baud rate are read at start, and opening this port fails, so an
        ' "Error Open" message is expected.
        SaveSetting("ServTool", "Startup", "Portname", TestPort)
        SaveSetting("ServTool", "Startup", "Baudrate", "19200")
        Dim Titel = "", Zeilen = 0, Kopf = "", Lcd As String() = Nothing, Status = ""
        Using d As New Dialoge, t As New Timer With {.Interval = 300}
            ' Polls until the main form is visible, copies what the asserts need, then closes the
            ' form so that Run returns.
            AddHandler t.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of frmStart).FirstOrDefault
                                   If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                   t.Stop()
                                   Titel = f.Text
                                   Zeilen = f.dgvParameter.RowCount
                                   Kopf = CStr(f.dgvParameter.Rows(89).HeaderCell.Value)
                                   Lcd = f.txtLCD.Items.Cast(Of String).ToArray
                                   Status = f.sbrCom.Text
                                   f.Close()
                               End Sub
            t.Start()
            Call New ServTool09.My.MyApplication().Run(New String() {})
            Assert.Contains("Error Open", d.Alle)
        End Using
        Assert.Contains("Version: 9.2.3", Titel)
        Assert.Equal(90, Zeilen)
        ' Row headers count from 1 and are padded to three characters.
        Assert.Equal(" 90", Kopf)
        ' The terminal starts with 25 blank lines of 80 characters each.
        Assert.Equal(25, Lcd.Length)
        Assert.All(Lcd, Sub(z) Assert.Equal(Space(80), z))
        Assert.StartsWith(TestPort & ", 19200, 8, None, 1, XOn/XOff,  not active", Status)
    End Sub

    <Fact>
    Public Sub InfoZeigtAboutBox()
        Using f = Starte()
            f.btnInfo.PerformClick()
            Dim a = Application.OpenForms.OfType(Of frmAbout).Single
            Assert.True(a.Visible)
            Assert.Contains("Version", a.lblInfo.Text)
            a.btnOK.PerformClick()
            ' DoEvents lets the close take effect before Visible is checked.
            Application.DoEvents()
            Assert.False(a.Visible)
        End Using
    End Sub
End Class
