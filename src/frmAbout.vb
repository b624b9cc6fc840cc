''' <summary>
''' Program name, and the module's product version and serial number as ReadModuleConfig last read
''' them. frmMain enables the two labels only while a module is connected.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "About - " & frmMain.ProgramName
        lblProgram.Text = frmMain.ProgramName
    End Sub
End Class
