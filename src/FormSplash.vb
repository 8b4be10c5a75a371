''' <summary>
''' Fills the version label on load with the major version, a dot and the minor version padded to
''' two digits, so 1.5 shows as "1.05".
''' </summary>
Friend Class FormSplash

	Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        labVersion.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor.ToString("00")

    End Sub
End Class
