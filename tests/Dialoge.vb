Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that the form opens (message boxes and file dialogs) from a Windows
''' Forms timer on the test's thread, in the order given, and records their texts.
''' A message box is answered with the button of that text ("Yes", "No", "OK", "Cancel"), a file
''' dialog with the path to enter ("" cancels it); with no answer left, the first button is taken.
''' </summary>
Friend Class Dialoge
    Implements IDisposable

    Public ReadOnly Texte As New List(Of String)
    Private ReadOnly mAntworten As New Queue(Of String)
    Private WithEvents mTimer As New Timer With {.Interval = 200}

    Public Sub New(ParamArray Antworten() As String)
        For Each a In Antworten
            mAntworten.Enqueue(a)
        Next
        mTimer.Start()
    End Sub

    Public ReadOnly Property Alle As String
        Get
            Return String.Join(vbLf, Texte)
        End Get
    End Property

    Private Shared Function Feld(o As Object, Name As String) As Object
        Dim t = o.GetType
        Do Until t Is Nothing
            Dim f = t.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        Loop
        Return Nothing
    End Function

    Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible Then Continue For
            Dim Antwort = If(mAntworten.Count > 0, mAntworten.Peek, "")
            Select Case f.GetType.Name
                Case "MessageBoxForm"
                    Texte.Add(CStr(Feld(f, "msgbox_text")))
                    Dim Knoepfe = CType(Feld(f, "buttons"), Button()).Where(Function(b) b IsNot Nothing).ToList
                    Dim Knopf = Knoepfe.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Antwort)
                    If Knopf Is Nothing Then Knopf = Knoepfe(0) Else mAntworten.Dequeue()
                    Knopf.PerformClick()
                Case "DialogForm"
                    Dim Dialog = Feld(f, "owner")
                    Texte.Add(CType(Dialog, CommonDialog).GetType.Name & ": " & f.Text)
                    If mAntworten.Count > 0 Then mAntworten.Dequeue()
                    CType(Feld(Dialog, "fileNameComboBox"), ComboBox).Text = Antwort
                    CType(Feld(Dialog, If(Antwort = "", "cancelButton", "openSaveButton")), Button).PerformClick()
            End Select
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
