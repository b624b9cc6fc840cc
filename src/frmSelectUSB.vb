Imports Microsoft.Win32

''' <summary>
''' Lets the user pick one of several USB modules. frmMain.ReadPort fills colUsbAvailable with the
''' modules' registry subkey names; OK leaves the chosen module's COM port in portName.
''' </summary>
Public Class frmSelectUSB
    Public colUsbAvailable As New Collection
    Public portName As String = ""

    Private Sub frmSelectUSB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text &= " - " & frmMain.ProgramName
        cmbSelect.Items.Clear()
        For Each USBEntry As String In colUsbAvailable
            cmbSelect.Items.Add(USBEntry)
        Next
        cmbSelect.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim keyCom As RegistryKey = Registry.LocalMachine.OpenSubKey(frmMain.port.UsbCfg.key1).OpenSubKey(cmbSelect.Text).OpenSubKey("Device Parameters")
        portName = keyCom.GetValue("PortName").ToString()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
