''' <summary>
''' Drives parameter files through the form's buttons. Loading, saving and reloading must give the
''' same grid, and a bad file raises its questions. Printing must add one completed print job, and
''' the firmware panel, error list and manual are checked too. Laden and Klicke return the dialog
''' texts they answered, so an empty result means no dialog appeared.
''' </summary>
Public Class DateiTests

    ''' <summary>
    ''' Drops the first line so that two files are compared on their remaining lines only.
    ''' </summary>
    Private Shared Function Zeilen(Datei As String) As String()
        Return IO.File.ReadAllLines(Datei).Skip(1).ToArray
    End Function

    ''' <summary>
    ''' Joins the first five cells of each row with ";" and the rows with "|", so two grids compare
    ''' as one string.
    ''' </summary>
    Private Shared Function Raster(f As frmStart) As String
        Return String.Join("|", Enumerable.Range(0, f.dgvParameter.RowCount).Select(
            Function(i) String.Join(";", Enumerable.Range(0, 5).Select(Function(c) f.dgvParameter.Rows(i).Cells(c).Value))))
    End Function

    <Fact>
    Public Sub LadenUndSpeichernGebenDieselbeDatei()
        Dim Datei = IO.Path.GetTempFileName & ".hpp"
        Using f = Starte()
            Assert.Empty(Laden(f, Kabel.Beispiel))
            Assert.Equal(6, f.dgvParameter.RowCount)
            Assert.Equal("Pressure max;0;500;300;2", String.Join(";", Enumerable.Range(0, 5).Select(Function(c) f.dgvParameter.Rows(0).Cells(c).Value)))
            Assert.Equal({"1", "12.3", " 003.00", "42"}, {f.lblTypzahl.Text, f.lblSoft.Text, f.lblFirm.Text, f.lblCheck.Text})
            ' Loading a file brings the firmware panel to 195, while 5000 is where OK puts it out
            ' of view.
            Assert.Equal(195, f.pnlFirmware.Left)
            Dim Vorher = Raster(f)

            Assert.Equal("SaveFileDialog: Save ParameterFile", Klicke(f.btnParamdateiSpeichern, Datei))
            ' The saved file must match the example line for line, apart from the first line.
            Assert.Equal(Zeilen(Kabel.Beispiel), Zeilen(Datei))
            Assert.Empty(Laden(f, Datei))
            Assert.Equal(Vorher, Raster(f))
            ' The firmware label's leading space survives the save and reload.
            Assert.Equal(" 003.00", f.lblFirm.Text)

            ' With values present, reading a file first asks before overwriting, and "No" must
            ' leave the grid as it was.
            Assert.Equal("Really overwrite all values? ", Klicke(f.btnParamdateiLesen, "No"))
            Assert.Equal(Vorher, Raster(f))
        End Using
    End Sub

    <Fact>
    Public Sub LadenMeldetGrenzenUndPruefsumme()
        Dim Datei = IO.Path.GetTempFileName & ".hpp"
        ' A Flow rate of 400 exceeds its limit of 255, and the file's checksum no longer fits.
        IO.File.WriteAllText(Datei, IO.File.ReadAllText(Kabel.Beispiel).Replace("Flow rate;0;255;120;1", "Flow rate;0;255;400;1"))
        Dim Frage = "Checksum failure in file " & vbCrLf & Datei & vbCrLf & "! Proceed loading?"
        Using f = Starte()
            Laden(f, Kabel.Beispiel)
            ' OK hides the firmware panel, so the later check at 5000 shows that a refused load
            ' does not bring it back.
            f.btnOK.PerformClick()
            ' Answering No to the checksum question keeps the previous value, file name and hidden
            ' panel.
            Assert.Equal({Frage}, Laden(f, Datei, "No"))
            Assert.Equal("120", f.dgvParameter.Rows(1).Cells(3).Value)
            Assert.Equal(Kabel.Beispiel, f.lblDateiname.Text)
            Assert.Equal(5000, f.pnlFirmware.Left)

            ' Answering Yes loads anyway, and the limit message and the closing warning then each
            ' need an OK.
            Dim Texte = Laden(f, Datei, "Yes", "OK", "OK")
            Assert.Equal(Frage, Texte(0))
            Assert.Equal("Parameter Flow rate is out of limits", Texte(1))
            Assert.StartsWith("The data in that opened file are not completely correct.", Texte(2))
            Assert.Equal("400", f.dgvParameter.Rows(1).Cells(3).Value)
            Assert.Equal(Datei, f.lblDateiname.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SpeichernMeldetLeereZelle()
        Using f = Starte()
            ' With no file loaded, saving stops at the first empty value and reports it.
            Assert.Equal("Value 1 is empty. Please check", Klicke(f.btnParamdateiSpeichern))
        End Using
    End Sub

    <Fact>
    Public Sub DruckenGibtDieDateiAufDenStandarddrucker()
        ' Counts the lines of lpstat's completed-job list, and only the difference before and
        ' after printing matters.
        Dim Auftraege = Function() Process.Start(New ProcessStartInfo("lpstat", "-W completed -o") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd.Split(ChrW(10)).Length
        Dim Vorher = Auftraege()
        Using f = Starte()
            Assert.Equal("OpenFileDialog: Open Parameter-File", Klicke(f.btnPrint, Kabel.Beispiel))
        End Using
        ' Waits up to 30 seconds for the count to rise, then requires exactly one new job.
        Warte(Function() Auftraege() > Vorher, 30)
        Assert.Equal(Vorher + 1, Auftraege())
    End Sub

    <Fact>
    Public Sub FirmwareTafelKommtUndGeht()
        Using f = Starte()
            f.btnFirmware.PerformClick()
            ' The firmware button shows the panel at 165, not at the 195 used after loading a
            ' file.
            Assert.Equal(165, f.pnlFirmware.Left)
            f.btnOK.PerformClick()
            Assert.Equal(5000, f.pnlFirmware.Left)
            f.btnFirmware.PerformClick()
            ' A keystroke hides the panel as well.
            Tippe(f, "x")
            Assert.Equal(5000, f.pnlFirmware.Left)
        End Using
    End Sub

    <Fact>
    Public Sub FehlerlisteUndHandbuchLiegenBeimProgramm()
        Dim Ordner = IO.Directory.GetCurrentDirectory
        Using f = Starte()
            Try
                ' The error list and manual are looked up from the current directory, so it is set
                ' to the program folder first.
                IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
                Assert.True(IO.File.Exists("LLCERROR.html") And IO.File.Exists("index.html"))
                Assert.DoesNotContain("Cannot find", Klicke(f.btnErrorList) & Klicke(f.btnManual))
                IO.Directory.SetCurrentDirectory(IO.Path.GetTempPath)
                Assert.Contains("Cannot find the specified file", Klicke(f.btnManual))
            Finally
                ' The current directory belongs to the whole process, and restoring it keeps later
                ' tests from resolving files in the wrong folder.
                IO.Directory.SetCurrentDirectory(Ordner)
            End Try
        End Using
    End Sub
End Class
