''' <summary>
''' Fills an About dialog from the assembly's metadata when it loads, and closes it when OK is
''' clicked.
''' </summary>
Public NotInheritable Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With My.Application.Info
            Me.Text = "About " & .Title
            lblInfo.Text = .Title & vbCrLf & "Version " & .Version.ToString & vbCrLf & vbCrLf & .Copyright & vbCrLf & .CompanyName & vbCrLf & .Description
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
