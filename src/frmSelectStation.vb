''' <summary>
''' Lets the user pick one of the modules a scan found. The list shows frmMain.colModules by the
''' key text frmScan stores them under, so cmbSelect.Text finds the chosen entry.
''' </summary>
Public Class frmSelectStation

    Private Sub frmSelectStation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text &= " - " & frmMain.ProgramName
        cmbSelect.Items.Clear()
        For Each entry As String In Entries()
            cmbSelect.Items.Add(entry)
        Next
        cmbSelect.SelectedIndex = 0
    End Sub

    Protected Overridable Function Entries() As IEnumerable(Of String)
        Return From ModuleConfig As PortConfig In frmMain.colModules
               Select "Station " & ModuleConfig.StationNoHex & "," & ModuleConfig.BaudRateStr & "," & ModuleConfig.DataBitStr & "," & ModuleConfig.ParityStr & "," & ModuleConfig.StopBitStr
    End Function

    Protected Overridable Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
