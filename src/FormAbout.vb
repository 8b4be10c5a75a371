Imports SelneDor.ModuleGlobalConstants
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Displays an about dialog whose labels are filled once at load with the version, build number and
''' a localized yes/no for FormMain.UsingNormeLorService; the OK button closes it.
''' </summary>
Friend Class FormAbout
    Inherits System.Windows.Forms.Form

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The minor number is padded to two digits, so version 3.5 shows as "3.05"; the build
        ' appears separately.
        labVersion.Text = My.Application.Info.Version.Major & "." & Support.Format(My.Application.Info.Version.Minor, "00")
        LabelBuild.Text = My.Application.Info.Version.Build
        ' Read only at load, so the label keeps this value while the dialog stays open.
        If FormMain.UsingNormeLorService Then
            LabelUsingService.Text = gLocalize.GetString("Yes")
        Else
            LabelUsingService.Text = gLocalize.GetString("No")
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
