''' <summary>
''' Reads and writes parameters against the device program over the cable. A read replaces the
''' file's values with those of the device image. A write followed by EEPROM storage reaches the
''' device's file.
''' </summary>
Public Class GeraetTests

    ''' <summary>
    ''' Lists column 3, the value column, of every row.
    ''' </summary>
    Private Shared Function Werte(f As frmStart) As String
        Return String.Join(",", Enumerable.Range(0, f.dgvParameter.RowCount).Select(Function(i) f.dgvParameter.Rows(i).Cells(3).Value))
    End Function

    <Fact>
    Public Sub LesenFuelltWerteAusDemGeraet()
        Using k As New Kabel, f = Starte(k.Port)
            Laden(f, Kabel.Beispiel)
            Assert.Equal("300,120,250,80,1,60", Werte(f))
            Assert.Equal("READING SUCCESFUL", Klicke(f.btnParamRead))
            Assert.Equal("320,100,250,80,2,90", Werte(f))
            Assert.Equal(195, f.pnlFirmware.Left)
            Assert.Equal("1", f.lblTypzahl.Text)
            Assert.Equal("12.3", f.lblSoft.Text)
            Assert.Equal(" 003.00", f.lblFirm.Text)
            ' Read from the device, the check label has a leading space, unlike the "42" shown
            ' after loading the file.
            Assert.Equal(" 42", f.lblCheck.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SchreibenUndSpeichernErreichenDasGeraet()
        Using k As New Kabel, f = Starte(k.Port)
            Laden(f, Kabel.Beispiel)
            f.dgvParameter.Rows(0).Cells(3).Value = "333"
            Assert.Equal("TRANSFER SUCCESFUL", Klicke(f.btnParamWrite))
            Assert.Equal("READING SUCCESFUL", Klicke(f.btnParamRead))
            Assert.Equal("333,120,250,80,1,60", Werte(f))
            Assert.Equal("EEPROM-STORING SUCCESFUL", Klicke(f.btnProg))
            ' The stored image starts with 014D, which is 333 in hex, then 78 for 120, followed by
            ' the remaining values unchanged.
            Assert.StartsWith("014D7800FA5001003C", IO.File.ReadAllText(k.Eeprom))
        End Using
    End Sub
End Class
