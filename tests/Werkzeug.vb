<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows frmStart as a user meets it, with the saved port setting pointed at the test's own port
''' so that no test opens the machine's serial port, and clicks through it.
''' </summary>
Friend Module Werkzeug
    Public ReadOnly TestPort As String = IO.Path.Combine(IO.Path.GetTempPath, "servtool-test-port")

    Public Function Starte(Optional Port As String = Nothing) As frmStart
        SaveSetting("ServTool", "Startup", "Portname", If(Port, TestPort))
        Dim f As New frmStart
        Using New Dialoge
            f.Show()
            Application.DoEvents()
        End Using
        Return f
    End Function

    ''' <summary>Clicks a button or toolbar button and returns the texts of the dialogs it opened.</summary>
    Public Function Klicke(Knopf As Object, ParamArray Antworten() As String) As String
        Using d As New Dialoge(Antworten)
            Knopf.PerformClick()
            Return d.Alle
        End Using
    End Function

    ''' <summary>Load Params from PC with Datei; returns the texts of the dialogs that follow.</summary>
    Public Function Laden(f As frmStart, Datei As String, ParamArray Antworten() As String) As String()
        Using d As New Dialoge({"Yes", Datei}.Concat(Antworten).ToArray)
            f.btnParamdateiLesen.PerformClick()
            Return d.Texte.Skip(2).ToArray
        End Using
    End Function

    ''' <summary>Types Text: keys typed in any control reach the form first (KeyPreview).</summary>
    Public Sub Tippe(f As frmStart, Text As String)
        Dim Taste = GetType(Form).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each c In Text
            Taste.Invoke(f, {New KeyPressEventArgs(c)})
        Next
    End Sub

    Public Sub ZeigeTerminal(f As frmStart)
        f.TabControl1.SelectedTab = f.tabTerminal
        f.txtLCD.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>Lets the form's timers and dialogs run while a condition is awaited.</summary>
    Public Sub Warte(Bis As Func(Of Boolean), Optional Sekunden As Integer = 10)
        Dim Ende = Now.AddSeconds(Sekunden)
        Do Until Bis() OrElse Now > Ende
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub
End Module
