''' <summary>
''' Lets the user pick one of the modules a scan found. The list shows frmMain.colModules by the
''' key text frmScan stores them under, so cmbSelect.Text finds the chosen entry.
''' </summary>
Public Class frmSelectStation

    Private Sub frmSelectStation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text &= " - " & frmMain.ProgramName
        cmbSelect.Items.Clear()
        For Each ModuleConfig As PortConfig In frmMain.colModules
            With ModuleConfig
                cmbSelect.Items.Add("Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr)
            End With
        Next
        cmbSelect.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
