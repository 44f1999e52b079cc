''' <summary>
''' A null-modem cable for one test: a socat pseudo-terminal pair in a folder of its own, with
''' the device stand-in on one end (its EEPROM file a copy of the shipped image) or nothing, so
''' that the test itself plays the device on Geraet.
''' </summary>
Friend Class Kabel
    Implements IDisposable

    Public ReadOnly Ordner As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
    Public ReadOnly Port As String = IO.Path.Combine(Ordner, "tool")
    Public ReadOnly Geraet As String = IO.Path.Combine(Ordner, "geraet")
    Public ReadOnly Eeprom As String = IO.Path.Combine(Ordner, "eeprom.txt")
    Public Shared ReadOnly Beispiel As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Beispiel.hpp")
    Private ReadOnly mProzesse As New List(Of Process)

    Public Sub New(Optional MitGeraet As Boolean = True)
        IO.Directory.CreateDirectory(Ordner)
        Starte("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & Geraet)
        Werkzeug.Warte(Function() IO.File.Exists(Port) And IO.File.Exists(Geraet))
        If MitGeraet Then
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eeprom.txt"), Eeprom)
            Dim p = Starte("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Geraet.exe") & """ " & Geraet & " " & Eeprom)
            Werkzeug.Warte(Function() p.StandardOutput.Peek >= 0)
        End If
    End Sub

    Private Function Starte(Programm As String, Argumente As String) As Process
        Dim p = Process.Start(New ProcessStartInfo(Programm, Argumente) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        mProzesse.Add(p)
        Return p
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In mProzesse
            If Not p.HasExited Then p.Kill()
        Next
    End Sub
End Class
