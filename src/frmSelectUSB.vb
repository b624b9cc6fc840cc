Imports Microsoft.Win32

''' <summary>
''' Lets the user pick one of several USB modules, in the same dialog as frmSelectStation.
''' frmMain.ReadPort fills colUsbAvailable with the modules' registry subkey names; OK leaves the
''' chosen module's COM port in portName.
''' </summary>
Public Class frmSelectUSB
    Inherits frmSelectStation

    Public colUsbAvailable As New Collection
    Public portName As String = ""

    Public Sub New()
        Me.Text = "Select USB Module"
    End Sub

    Protected Overrides Function Entries() As IEnumerable(Of String)
        Return colUsbAvailable.Cast(Of String)()
    End Function

    Protected Overrides Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim keyCom As RegistryKey = Registry.LocalMachine.OpenSubKey(frmMain.port.UsbCfg.key1).OpenSubKey(cmbSelect.Text).OpenSubKey("Device Parameters")
        portName = keyCom.GetValue("PortName").ToString()
        MyBase.btnOK_Click(sender, e)
    End Sub
End Class
