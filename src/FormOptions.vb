' Options dialog that shows how fixed drives are listed and which CF card manufacturer is
' preselected, using the manufacturer list in cfcards.config. Load fills the manufacturer list,
' then copies the stored settings into the controls. OK writes the controls back to My.Settings,
' while Cancel writes nothing. Any change a user makes sets a shared flag that the caller reads
' through NeedDriveListRefresh after the dialog closes.
Option Explicit On 

Imports System.Linq
Imports System.Xml.Linq

Friend Class FormOptions
#Region "Variables"
    Private Structure udtCFManufacturer
        Dim Description As String
        Dim ID As String
    End Structure
    Private CFManufacturerList(100) As udtCFManufacturer
    ''' <summary>
    ''' Set to True by the change handlers and cleared at the end of Load. It is not cleared on
    ''' Cancel, so a caller can see True even when nothing was saved.
    ''' </summary>
    Private m_NeedRefresh As Boolean
#End Region

#Region "Properites"
    Public ReadOnly Property NeedDriveListRefresh() As Boolean
        Get
            NeedDriveListRefresh = m_NeedRefresh
        End Get
    End Property
#End Region

#Region "Settings Library"
    ''' <summary>
    ''' A ShowFixedDrives value matching none of the three cases leaves the radio buttons as they
    ''' were.
    ''' </summary>
    Private Sub LoadSettings()
        Select Case My.Settings.ShowFixedDrives
            Case FixedDisks._Show 'We always show fixed disks
                RadioButtonFixedDrivesAlwaysShow.Checked = True
            Case FixedDisks._NeverShow 'We never show fixed disks
                RadioButtonFixedDrivesNeverShow.Checked = True
            Case FixedDisks._ShowIfUSBorPCMCIA 'We show fixed disks only if plugged with usb or pcmcia
                RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' If no radio button is checked, the stored ShowFixedDrives keeps its value; if several were
    ''' checked, the last test wins. The combo text is saved exactly as shown, even when blank.
    ''' </summary>
    Private Sub SaveSettings()
        If RadioButtonFixedDrivesAlwaysShow.Checked = True Then My.Settings.ShowFixedDrives = FixedDisks._Show
        If RadioButtonFixedDrivesNeverShow.Checked = True Then My.Settings.ShowFixedDrives = FixedDisks._NeverShow
        If RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.Checked = True Then My.Settings.ShowFixedDrives = FixedDisks._ShowIfUSBorPCMCIA
        My.Settings.PreferredCFManufacturer = cmbPreSelectedCFManufacterer.Text
    End Sub
#End Region

#Region "Misc"
    ''' <summary>
    ''' Reads every Manufacturer element, skips those with an empty Description and adds each
    ''' Description to the combo. The ID is read but not used. A Manufacturer without a Description
    ''' or ID element makes Element return Nothing, so .Value throws into the Catch.
    ''' </summary>
    Private Function AddCFManufacturerToComboBox() As Integer
        Dim doc As XDocument
        Try
            cmbPreSelectedCFManufacterer.Items.Clear() 'Clear items from List
            doc = XDocument.Load(My.Application.Info.DirectoryPath & "\cfcards.config")
            Dim CFManufacturer = From Manufacturer In doc.Descendants("Manufacturer") _
                        Where Manufacturer.Element("Description").Value <> "" _
                        Select New With {Key .ID = Manufacturer.Element("ID").Value, _
                                         Key .Description = Manufacturer.Element("Description").Value}
            For Each Manufacturer In CFManufacturer
                cmbPreSelectedCFManufacterer.Items.Add(Manufacturer.Description) 'Put the Manufactuer into the combobox
            Next
            ' With no saved preference, the first entry is used. If the file gave no entries,
            ' Items(0) throws and the Catch reports it.
            If My.Settings.PreferredCFManufacturer <> "" Then
                cmbPreSelectedCFManufacterer.Text = My.Settings.PreferredCFManufacturer
            Else
                cmbPreSelectedCFManufacterer.Text = cmbPreSelectedCFManufacterer.Items.Item(0).ToString
            End If
        Catch ex As Exception
            ' Frame 0 is this method, so the message box title is "AddCFManufacturerToComboBox".
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod().Name)
            Exit Function
        End Try
    End Function

    Private Sub cmbPreSelectedCFManufacterer_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPreSelectedCFManufacterer.SelectedIndexChanged
        m_NeedRefresh = True
    End Sub

    Private Sub cmbPreSelectedCFManufacterer_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbPreSelectedCFManufacterer.KeyDown
        m_NeedRefresh = True
    End Sub

    ''' <summary>
    ''' Every key press is replaced by character 0 and marked handled, so typed characters never
    ''' reach the combo. Only picking from the list changes it, although the flag is still set.
    ''' </summary>
    Private Sub cmbPreSelectedCFManufacterer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbPreSelectedCFManufacterer.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        m_NeedRefresh = True
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub frmOptions_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim BgColor As Color
        ' The TrackBar takes its parent's background unless that background is Transparent.
        BgColor = TrackBar.Parent.BackColor
        If BgColor <> Color.Transparent Then
            TrackBar.BackColor = BgColor
        End If
        ' The combo must be filled before LoadSettings, and the flag reset afterward, because
        ' filling the controls raises the change events that set it.
        AddCFManufacturerToComboBox()
        LoadSettings()
        TabControl.SelectedIndex = 0
        m_NeedRefresh = False
        HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "\CalneBex.chm"
    End Sub
#End Region

#Region "Form Control"
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Closing here leaves My.Settings untouched.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Settings are written before closing, so the caller sees them once OK is returned.
        SaveSettings()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region

    Private Sub RadioButtonSearchOnlyMountedDrives_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_NeedRefresh = True
    End Sub

    Private Sub RadioButtonSearchAllDrives_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_NeedRefresh = True
    End Sub

    Private Sub RadioButtonFixedDrivesNeverShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFixedDrivesNeverShow.CheckedChanged
        m_NeedRefresh = True
    End Sub

    Private Sub RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.CheckedChanged
        m_NeedRefresh = True
    End Sub

    Private Sub RadioButtonFixedDrivesAlwaysShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFixedDrivesAlwaysShow.CheckedChanged
        m_NeedRefresh = True
    End Sub

    Private Sub ButtonResetConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonResetConfiguration.Click
        If MsgBox(gLocalize.GetString("ResetConfiguration"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.Yes Then
            ' After the reset to defaults, End stops the whole application at once, so no dialog
            ' result reaches the caller.
            My.Settings.Reset()
            End
        End If
    End Sub

    ''' <summary>
    ''' F1 opens the help file that the HelpProvider names: Mono's HelpProvider opens none.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Returning True marks F1 as handled here. All other keys go to the base handling.
        If keyData = Keys.F1 Then
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
