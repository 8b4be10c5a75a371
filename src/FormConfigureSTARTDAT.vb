''' <summary>
''' Edits what an automatically created START.DAT holds: the application that Windows CE starts
''' and whether the touch screen is calibrated. The controls are bound to My.Settings; the caller
''' saves them on OK and reloads them on Cancel.
''' </summary>
Friend Class FormConfigureSTARTDAT

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
