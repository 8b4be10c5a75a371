' Dialog that edits one partition and its volume on the selected drive, working directly on the
' shared global drive table at the indexes GlobalSelectedDriveNumber and GlobalSelectedPartition.
' On load it copies that entry into the controls, and the change handlers then raise m_Modified.
' OK validates through CheckPartitionSettings and writes the values back through SaveSettings. The
' application data path is kept in two forms: the full path in the source text box's Tag, and a
' shortened display copy in its Text.
Option Strict Off
Option Explicit On

Imports ICSharpCode.SharpZipLib
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.ServiceProcess
Imports System.ComponentModel


Friend Class FormPreferencesPartition
	Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Set by every edit handler and by the size buttons; ButtonOK_Click writes back to the drive
  ''' table only when this is True, otherwise it just closes.
  ''' </summary>
  Private m_Modified As Boolean

  ''' <summary>
  ''' Sets the size box to the whole disk size minus the sizes of all other partitions on the drive.
  ''' For example, a 1000 MB disk with partitions of 300 MB and 200 MB, with the second one
  ''' selected, gives 1000 - 300 = 700 MB. Any runtime error jumps to exithere and is silently
  ''' cleared, leaving the box unchanged.
  ''' </summary>
  Private Sub CalculateFreeSpace(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    On Error GoTo exithere

    Dim myFreeSpace As Long
    Dim i As Integer

    'Calculate free space
    myFreeSpace = gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize
    For i = 0 To gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt - 1
      If Not i = GlobalSelectedPartition Then
        myFreeSpace = myFreeSpace - gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(i).PartitionSize
      End If
    Next

    TextBoxPartitionSize.Text = FileSizeBytes2FileSizeMBytes(myFreeSpace)

    m_Modified = True

    Exit Sub
exithere:
    Err.Clear()
  End Sub

  Private Sub cmdCancel_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Me.Close()
  End Sub

  ''' <summary>
  ''' Returns 0 when every check passes, otherwise 1 after showing a message for the first failed
  ''' check. The checks run in order: non-empty name, the 8.3 name rules when MSDOSVolumeNames is
  ''' on, a numeric size, at least 0.5 MB, no larger than the disk, and no larger than the free
  ''' unpartitioned space FormMain reports for this partition.
  ''' </summary>
  Private Function CheckPartitionSettings() As Integer
    Try
      'Control the names of the volumes:
      'MSDOS 8 Characters
      If TextBoxVolumeName.Text = "" Then
        MsgBox(gLocalize.GetString("DefineVolumeName"), vbInformation, gLocalize.GetString("AppName"))
        Return 1
      End If

      If My.Settings.MSDOSVolumeNames Then
        If IsVolumeNameMSDOSCompatible(TextBoxVolumeName.Text) = False Then
          MsgBox(gLocalize.GetString("PartitionNameNotValid"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
          Return 1
        End If
      End If

      If Not IsNumeric(TextBoxPartitionSize.Text) Then
        MsgBox(gLocalize.GetString("SizeOfPartitionHasToBeAValue"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        Return 1
      End If

      ' With Option Strict Off, the text is converted to a number for this comparison, so "0.4" is
      ' rejected and "0.5" passes.
      If TextBoxPartitionSize.Text < 1 / 2 Then
        MsgBox(gLocalize.GetString("PartitionToSmall") & " " & 1 / 2 & " MByte", MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        Return 1
      End If
      If CDbl(TextBoxPartitionSize.Text) > CDbl(FileSizeBytes2FileSizeMBytes(gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize)) Then
        MsgBox(gLocalize.GetString("PartitionToBig") & " " & FileSizeBytes2FileSizeMBytes(gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize) & " MByte", MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        Return 1
      End If
      If CDbl(TextBoxPartitionSize.Text) > CDbl(FileSizeBytes2FileSizeMBytes(FormMain.FreeUnpartionedDiskSpace(GlobalSelectedPartition))) Then
        MsgBox(gLocalize.GetString("PartitionToBigForFreeSpace"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        Return 1
      End If


      Return 0

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
      Return 1
    End Try
  End Function

  ''' <summary>
  ''' A name passes only if it has at most 8 characters, has no spaces and is already all upper
  ''' case. For example, "Data" fails because "DATA" differs from it.
  ''' </summary>
  Private Function IsVolumeNameMSDOSCompatible(ByRef volumeName As String)
    'Max.8 Chars, No white chars, only UPPER
    Try

      If volumeName.Length > 8 Then Return False
      If volumeName.Contains(" ") Then Return False
      If volumeName.ToUpper() <> volumeName Then Return False

      Return True

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod().Name)
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Rewrites the name in place by removing spaces, upper-casing and cutting it to 8 characters.
  ''' For example, "my data volume" becomes "MYDATAVOLUME" and then "MYDATAVO".
  ''' </summary>
  Private Sub CreateMSDOSCompatibleVolumeNames(ByRef volumeName As String)
    Try
      Dim result As String

      result = volumeName
      result = result.Replace(" ", "")
      result = result.ToUpper()
      If result.Length > 8 Then result = result.Remove(8, result.Length - 8)

      volumeName = result

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod().Name)
    End Try
  End Sub

  ''' <summary>
  ''' LoadSettings fills the text boxes and so fires their TextChanged handlers, which is why
  ''' m_Modified is reset to False only after it runs.
  ''' </summary>
  Private Sub frmPreferencesPartition_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Try
      LoadSettings()

      m_Modified = False

      HelpProvider.HelpNamespace = My.Application.Info.DirectoryPath & "\CalneBex.chm"

      ' The MSDOS option limits typing to 8 upper-case characters. A stored name that breaks the
      ' rule is converted at once and the form is marked modified, so pressing OK saves the
      ' converted name.
      If My.Settings.MSDOSVolumeNames Then
        TextBoxVolumeName.MaxLength = 8
        TextBoxVolumeName.CharacterCasing = CharacterCasing.Upper
        If IsVolumeNameMSDOSCompatible(TextBoxVolumeName.Text) = False Then
          ' Passing the Text property ByRef makes VB copy the rewritten value back into the text
          ' box when the call returns.
          CreateMSDOSCompatibleVolumeNames(TextBoxVolumeName.Text)
          m_Modified = True
          Return
        End If
      Else
        ' Without the MSDOS option, names may have up to 31 characters with mixed case.
        TextBoxVolumeName.MaxLength = 31
        TextBoxVolumeName.CharacterCasing = CharacterCasing.Normal
        TextBoxVolumeName.Text = TextBoxVolumeName.Text
      End If

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
    End Try
  End Sub

  ''' <summary>
  ''' Copies the selected partition and volume entries into the controls, with sizes shown in MB.
  ''' The full source folder goes into Tag because the visible Text may be shortened with a path
  ''' ellipsis.
  ''' </summary>
  Private Sub LoadSettings()
    Try
      Dim i As Integer

      i = GlobalSelectedDriveNumber
      TextBoxVolumeName.Text = gDriveInformationTable(i).Volumes(GlobalSelectedPartition).VolumeName
      TextBoxPartitionSize.Text = FileSizeBytes2FileSizeMBytes(gDriveInformationTable(i).Partitions(GlobalSelectedPartition).PartitionSize)
      TextBoxApplicationDataOnLocalHardDrive.Text = CompactString(gDriveInformationTable(i).Partitions(GlobalSelectedPartition).ApplicationDataSourceFolder, TextBoxApplicationDataOnLocalHardDrive.Width, TextBoxApplicationDataOnLocalHardDrive.Font, TextFormatFlags.PathEllipsis)
      TextBoxApplicationDataOnLocalHardDrive.Tag = gDriveInformationTable(i).Partitions(GlobalSelectedPartition).ApplicationDataSourceFolder
      TextBoxApplicationDataTargetDirectory.Text = gDriveInformationTable(i).Partitions(GlobalSelectedPartition).ApplicationDataTargetFolder
      If gDriveInformationTable(i).Partitions(GlobalSelectedPartition).Hidden Then
        chkHidePartitions.CheckState = CheckState.Checked
      Else
        chkHidePartitions.CheckState = CheckState.Unchecked
      End If

      'The minimum partition size can only be calculated for the first partition
      If GlobalSelectedPartition = 0 _
       And GetCalculateMinPart1Size(FormMain.GetOperatingSystemDefinition(FormMain.GetSelectedAction()).Name) Then
        ButtonMinimumPartitionSize.Enabled = True
      Else
        ButtonMinimumPartitionSize.Enabled = False
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
    End Try
  End Sub

  ''' <summary>
  ''' Either Delete or Backspace clears both the source and the target folder text at once, rather
  ''' than editing them character by character.
  ''' </summary>
  Private Sub txtApplicationData_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
    Dim KeyCode As Short = eventArgs.KeyCode
    If KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Back Then
      TextBoxApplicationDataOnLocalHardDrive.Text = ""
      TextBoxApplicationDataTargetDirectory.Text = ""
    End If
  End Sub

  Private Sub cmdSelectApplicationDataPath_ContextClick(ByVal sender As Object, ByVal e As System.EventArgs)

  End Sub

  ''' <summary>
  ''' Lets the user pick a source folder, adds a trailing backslash, and accepts it only if the
  ''' folder's total size in MB is no larger than the partition size typed in. A folder that is too
  ''' big clears the selection. A size box that is not numeric makes CDbl throw, which is reported
  ''' by the Catch.
  ''' </summary>
  Private Sub ButtonSelectApplicationData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Dim oFolderDialog As FolderBrowserDialog
    Dim sPath As String

    oFolderDialog = New FolderBrowserDialog
    sPath = ""

    Try
      With oFolderDialog
        .RootFolder = Environment.SpecialFolder.Desktop
        .ShowNewFolderButton = False
        ' The dialog starts at the previously chosen full path, which is kept in Tag and not in
        ' the shortened display text.
        .SelectedPath = TextBoxApplicationDataOnLocalHardDrive.Tag
        .Description = gLocalize.GetString("SelectAppDataPath")

        If .ShowDialog = Windows.Forms.DialogResult.OK Then
          sPath = .SelectedPath
          If Not Strings.Right(sPath, 1) = "\" Then sPath = sPath & "\"

          Dim MyFileAndFolderHelper As New FileAndFolderHelper
          If CDbl(TextBoxPartitionSize.Text) < CDbl(FileSizeBytes2FileSizeMBytes(MyFileAndFolderHelper.SizeOfFolder(sPath))) Then
            MsgBox(gLocalize.GetString("AppDataDoesNotFit"), vbInformation, gLocalize.GetString("AppName"))
            TextBoxApplicationDataOnLocalHardDrive.Tag = ""
            TextBoxApplicationDataOnLocalHardDrive.Text = ""
          Else

            TextBoxApplicationDataOnLocalHardDrive.Tag = sPath
            TextBoxApplicationDataOnLocalHardDrive.Text = CompactString(sPath, TextBoxApplicationDataOnLocalHardDrive.Width, TextBoxApplicationDataOnLocalHardDrive.Font, TextFormatFlags.PathEllipsis)
          End If
        End If
      End With
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
    End Try
  End Sub

  ''' <summary>
  ''' Asks FormMain for the smallest size the first partition can have, shows it in MB and keeps a
  ''' wait cursor up during the calculation. The Finally block restores the cursor even if the call
  ''' throws.
  ''' </summary>
  Private Sub ButtonMinimumPartitionSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMinimumPartitionSize.Click
    Try
      m_Modified = True
      Me.Cursor = Cursors.WaitCursor
      TextBoxPartitionSize.Text = FileSizeBytes2FileSizeMBytes(FormMain.CalculateMinSizeFirstPartition())
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub ButtonAvailableSpaceRemaining_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAvailableSpaceRemaining.Click
    CalculateFreeSpace(ButtonAvailableSpaceRemaining, New System.EventArgs())
  End Sub

  Private Sub cmdCancel_ContextClick(ByVal sender As Object, ByVal e As System.EventArgs)

  End Sub

  Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
    Me.Close()
  End Sub

  Private Sub cmdOK_ContextClick(ByVal sender As Object, ByVal e As System.EventArgs)

  End Sub

  ''' <summary>
  ''' Validates again, then normalizes the target folder so that it starts and ends with a backslash
  ''' ("apps" becomes "\apps\"). If a source folder was chosen but no target was given, the target
  ''' becomes the root "\". The values are then written into the shared drive table entries.
  ''' </summary>
  Private Sub SaveSettings()
    Dim i As Integer

    'Check if valid ...
    If CheckPartitionSettings() = 0 Then

      If Not TextBoxApplicationDataTargetDirectory.Text = "" Then
        If Not Strings.Left(TextBoxApplicationDataTargetDirectory.Text, 1) = "\" Then
          TextBoxApplicationDataTargetDirectory.Text = "\" & TextBoxApplicationDataTargetDirectory.Text
        End If
        If Not Strings.Right(TextBoxApplicationDataTargetDirectory.Text, 1) = "\" Then
          TextBoxApplicationDataTargetDirectory.Text &= "\"
        End If
      Else
        If TextBoxApplicationDataOnLocalHardDrive.Tag <> "" Then 'there is no target directory but the user has selected an application data path
          TextBoxApplicationDataTargetDirectory.Text = "\"
        End If
      End If

      i = GlobalSelectedDriveNumber

      If chkHidePartitions.CheckState = CheckState.Checked Then
        gDriveInformationTable(i).Partitions(GlobalSelectedPartition).Hidden = True
      Else
        gDriveInformationTable(i).Partitions(GlobalSelectedPartition).Hidden = False
      End If
      ' Saving always marks the partition to be created and its volume to be formatted, with the
      ' partition type fixed to PARTITION_BR_ANYFAT.
      gDriveInformationTable(i).Partitions(GlobalSelectedPartition).CreateVolume = True
      ' Converts MB back to bytes; for example, "2" becomes 2 * 1024 * 1024 = 2097152 bytes.
      gDriveInformationTable(i).Partitions(GlobalSelectedPartition).PartitionSize = TextBoxPartitionSize.Text * 1024 * 1024
      gDriveInformationTable(i).Partitions(GlobalSelectedPartition).PartitionType = PARTITION_BR_ANYFAT
      ' Tag, not Text, holds the full source path, because Text may contain an ellipsis.
      gDriveInformationTable(i).Partitions(GlobalSelectedPartition).ApplicationDataSourceFolder = TextBoxApplicationDataOnLocalHardDrive.Tag
      gDriveInformationTable(i).Partitions(GlobalSelectedPartition).ApplicationDataTargetFolder = TextBoxApplicationDataTargetDirectory.Text

      gDriveInformationTable(i).Volumes(GlobalSelectedPartition).VolumeName = TextBoxVolumeName.Text
      gDriveInformationTable(i).Volumes(GlobalSelectedPartition).FormatVolume = True
    End If
  End Sub

  ''' <summary>
  ''' The form closes only after a successful check. If validation fails, the form stays open so the
  ''' user can correct the input.
  ''' </summary>
  Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
    Try
      If m_Modified Then
        If CheckPartitionSettings() = 0 Then
          SaveSettings()
          Me.Close()
        End If
      Else
        Me.Close()
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
    End Try
  End Sub

  ''' <summary>
  ''' Clears the stored full path in Tag as well as both visible fields, so SaveSettings will store
  ''' empty source and target folders.
  ''' </summary>
  Private Sub ButtonDeleteApplicationDataFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteApplicationDataFolder.Click
    TextBoxApplicationDataOnLocalHardDrive.Tag = ""
    TextBoxApplicationDataOnLocalHardDrive.Text = ""
    TextBoxApplicationDataTargetDirectory.Text = ""
  End Sub

  ''' <summary>
  ''' Shortens the text to fit the given pixel width, for example with a path ellipsis in the
  ''' middle. ModifyString makes MeasureText rewrite the string buffer in place, so a separate copy
  ''' is measured to keep the caller's string, such as the full path saved in Tag, unchanged.
  ''' </summary>
  Function CompactString(ByVal MyString As String, ByVal Width As Integer, ByVal Font As System.Drawing.Font, ByVal FormatFlags As System.Windows.Forms.TextFormatFlags) As String
    If MyString = "" Then Return ""

    Dim s As String
    s = String.Copy(MyString)
    System.Windows.Forms.TextRenderer.MeasureText(s, Font, New System.Drawing.Size(Width, 0), FormatFlags Or System.Windows.Forms.TextFormatFlags.ModifyString)
    Return s
  End Function

  Private Sub FormPreferencesPartition_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
  End Sub

  ''' <summary>
  ''' This handler and the four below mark the form modified on any edit, including the changes
  ''' LoadSettings makes while the form loads.
  ''' </summary>
  Private Sub TextBoxVolumeName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxVolumeName.TextChanged
    m_Modified = True
  End Sub

  Private Sub chkHidePartitions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHidePartitions.CheckedChanged
    m_Modified = True
  End Sub

  Private Sub TextBoxPartitionSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPartitionSize.TextChanged
    m_Modified = True
  End Sub

  Private Sub TextBoxApplicationDataOnLocalHardDrive_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxApplicationDataOnLocalHardDrive.TextChanged
    m_Modified = True
  End Sub

  Private Sub TextBoxApplicationDataTargetDirectory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxApplicationDataTargetDirectory.TextChanged
    m_Modified = True
  End Sub
End Class
