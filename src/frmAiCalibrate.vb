''' <summary>
''' Calibration of the analog input against the live reading. AnalogInput owns the one instance and
''' sets the up-downs' decimals, limits and values, with Tag "Edit" while it does so; a value the
''' user changes is set on the input and written to the module at once.
''' </summary>
Public Class frmAiCalibrate

    Private Sub frmAiCalibrate_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        lblStatus.Text = ""
        tmrRead.Enabled = Me.Visible
        If Me.Visible Then RefreshValue()
    End Sub

    Private Sub tmrRead_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRead.Tick
        RefreshValue()
    End Sub

    Private Sub RefreshValue()
        If frmMain.ReadMonitorCal() Then
            lblValue.Text = frmMain.data.Ai.ValueOldPointStr
        Else
            lblValue.Text = "-"
        End If
    End Sub

    Private Sub nudZeSpBi_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudZero.ValueChanged, nudSpan.ValueChanged, nudBias.ValueChanged
        Dim nud As NumericUpDown = sender
        If nud.Tag = "Edit" Then Exit Sub
        Dim strAddress As String
        With frmMain.data.Ai
            If nud Is nudZero Then
                .Zero = nud.Value : strAddress = .AddressWrZero
            ElseIf nud Is nudSpan Then
                .Span = nud.Value : strAddress = .AddressWrSpan
            Else
                .Bias = nud.Value : strAddress = .AddressWrBias
            End If
        End With
        If frmMain.SendCommandCal("W", strAddress & "0004" & SngToHex(nud.Value)) = "OK" Then
            lblStatus.Text = ""
        Else
            lblStatus.Text = "Not Successfully. Can't write " & nud.Name.Substring(3) & " to module."
        End If
        RefreshValue()
    End Sub
End Class
