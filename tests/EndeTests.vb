''' <summary>
''' Covers leaving the program. A device read done with logging on must end up in the log file.
''' Ending asks for confirmation, offers to save changed data and keeps the window's bounds for the
''' next start.
''' </summary>
Public Class EndeTests

    <Fact>
    Public Sub LogHaeltDenVerkehrEinesLesens()
        Dim Ordner = IO.Directory.GetCurrentDirectory
        Dim Log = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)).FullName
        Try
            ' The log goes to the current directory, so a fresh folder holds exactly the one log
            ' file of this run.
            IO.Directory.SetCurrentDirectory(Log)
            Using k As New Kabel, f = Starte(k.Port)
                Assert.StartsWith("Logging file *.log in directory:" & vbCr & Log & vbLf & "Finishing program closes logfile.", Klicke(f.btnLog, "OK", "OK"))
                Laden(f, Kabel.Beispiel)
                Assert.Equal("READING SUCCESFUL", Klicke(f.btnParamRead))
                Assert.Equal("Really Terminate? ", Klicke(f.btnEnde, "Yes"))
                Assert.False(f.Visible)
            End Using
            ' The tool keeps the file open until its process ends; cat reads it as another process would.
            Dim Text = Process.Start(New ProcessStartInfo("cat", IO.Directory.GetFiles(Log, "*.LOG").Single) With {
                .UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd
            ' The log records each direction in order: the tool writes R, and the device echoes
            ' it.
            Assert.StartsWith("SCHREIBEN: R" & vbCrLf & "LESEN: R" & vbCrLf, Text)
            ' Block 15 is numbered F, so this shows the read reached the last block.
            Assert.Contains("LESEN: F:", Text)
            ' The read closes with a checksum line and the tool's final ACK.
            Assert.EndsWith("CHEKSUM: 7E" & vbCrLf & "SCHREIBEN: ACK" & vbCrLf, Text)
        Finally
            IO.Directory.SetCurrentDirectory(Ordner)
        End Try
    End Sub

    <Fact>
    Public Sub BeendenFragtSpeichertUndStelltWiederHer()
        Dim Datei = IO.Path.GetTempFileName & ".hpp"
        Using f = Starte()
            Laden(f, Kabel.Beispiel)
            f.Bounds = New Drawing.Rectangle(40, 50, 910, 600)
            Assert.Equal("Really Terminate? ", Klicke(f.btnEnde, "No"))
            Assert.True(f.Visible)

            f.dgvParameter.CurrentCell = f.dgvParameter.Rows(2).Cells(3)
            f.dgvParameter.BeginEdit(True)
            ' Changing a value through the cell editor is what makes ending ask whether to save.
            f.dgvParameter.EditingControl.Text = "333"
            f.dgvParameter.EndEdit()
            ' Answers in order: confirm ending, agree to save, then the save dialog's path.
            Assert.Equal("Really Terminate? " & vbLf & "Data changed. Save ?" & vbLf & "SaveFileDialog: Save ParameterFile",
                         Klicke(f.btnEnde, "Yes", "Yes", Datei))
            Assert.False(f.Visible)
            Assert.Contains("Delay;0;1000;333;2", IO.File.ReadAllLines(Datei))
        End Using
        Using f = Starte()
            ' A new form restores the bounds stored when the previous one closed.
            Assert.Equal(New Drawing.Rectangle(40, 50, 910, 600), f.Bounds)
        End Using
    End Sub
End Class
