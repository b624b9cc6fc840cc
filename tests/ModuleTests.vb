Public Class ModuleTests
    <Fact>
    Public Sub ConnectOverUsbReadsTheModule()
        OnUi(Sub()
                 CType(Field(Main, "frmConnect1"), frmConnect).cmbTypCon.SelectedIndex = 0
                 Assert.True(Invoke(Main, "OpenUSBPort"))
                 Dim ok = Main.ReadModuleConfig()
                 Console.WriteLine(Main.txtRead.Text & Main.ToolStripStatusLabel3.Text)
                 Assert.True(ok)
                 Assert.Equal("Input 1", Main.data.Ai.Name)
             End Sub)
    End Sub
End Class
