''' <summary>
''' Sets the dialog's caption from frmMain.ProgramName when it loads.
''' </summary>
Public Class frmQuestion

    Private Sub frmQuestion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = "Question - " & frmMain.ProgramName

    End Sub
End Class
