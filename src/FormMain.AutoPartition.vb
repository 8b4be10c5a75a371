' Handles the main form's reactions to drive arrival and removal, sizes the partitions of the
' selected drive, and writes small text files for the new volume. AutomaticOSConfiguration reads
' the chosen action and OS definition and fills the partition and volume entries of
' gDriveInformationTable for GlobalSelectedDriveNumber in place. When the first partition must fit
' its contents, it calls CalculateMinSizeFirstPartition, which calls GetSizeOfOperatingSystem;
' both read the current state of the form's controls. CreateStartDat and CopyImageIDTxt write text
' from gUserDefinedOSConfig and return 0 on success and 1 on failure.
Imports System.IO
Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Reflection

Partial Friend Class FormMain
	Inherits System.Windows.Forms.Form

#Region "Properties"
	Private mUsingNormeLorSvc As Boolean
#End Region

	Public Property UsingNormeLorService() As Boolean
		Get
			Return mUsingNormeLorSvc
		End Get
		Set(ByVal Value As Boolean)
			mUsingNormeLorSvc = Value
		End Set
	End Property


	''' <summary>
	''' Volume arrival and completed removal only restart TimerStartDriveListRefresh at 2000 ms.
	''' Stopping before starting resets the countdown, so a burst of device messages gives one tick
	''' 2 seconds after the last message. Other device types on arrival, and DBT_DEVNODES_CHANGED,
	''' are ignored.
	''' </summary>
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim dev As DEV_BROADCAST_HDR

		If m.Msg = WM_DEVICECHANGE Then
			Select Case m.WParam.ToInt32
				Case DBT_DEVICEARRIVAL
					' LParam points at a header shared by all broadcast structures, so only
					' dbch_devicetype is read to tell volumes apart from other devices.
					dev = CType(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_HDR)), DEV_BROADCAST_HDR)
					If dev.dbch_devicetype = DBT_DEVTYP_VOLUME Then
						Me.TimerStartDriveListRefresh.Stop()
						Me.TimerStartDriveListRefresh.Interval = 2000
						Me.TimerStartDriveListRefresh.Start()
					End If
				Case DBT_DEVICEREMOVECOMPLETE
					Me.TimerStartDriveListRefresh.Stop()
					Me.TimerStartDriveListRefresh.Interval = 2000
					Me.TimerStartDriveListRefresh.Start()
				Case DBT_DEVNODES_CHANGED
			End Select
		End If

		' The base call runs for every message, including the handled device messages, so the
		' form's default processing is kept.
		MyBase.WndProc(m)
	End Sub

	Private Sub cmbOSType_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		KeyCode = 0
	End Sub

	''' <summary>
	''' Every typed character is replaced with Chr(0) and marked handled, so no key press reaches
	''' the combo box's text.
	''' </summary>
	Private Sub cmbOSType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		KeyAscii = 0
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' Starts from the disk size and subtracts every partition except the one whose index is
	''' passed. Example: disk 1000 with partitions 300, 200 and 100, excluding index 1, gives 1000 -
	''' 300 - 100 = 600. With no partitions the result is the whole disk, and any runtime error
	''' returns -1. The ByRef argument is only read.
	''' </summary>
	Public Function FreeUnpartionedDiskSpace(ByRef DoNotCheckThisPartition As Integer) As Long
		On Error GoTo FreeUnpartionedDiskSpace_err
		Dim i As Short
		FreeUnpartionedDiskSpace = gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize
		For i = 0 To gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt - 1
			If DoNotCheckThisPartition <> i Then
				FreeUnpartionedDiskSpace = FreeUnpartionedDiskSpace - gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(i).PartitionSize
			End If
		Next i
		Exit Function
FreeUnpartionedDiskSpace_err:
		Err.Clear()
		FreeUnpartionedDiskSpace = -1
	End Function

	Private Sub cmdRefresh_Click()
		Call EOI_RefreshDriveList()
	End Sub

	''' <summary>
	''' Writes a fixed header and the BINFILE line, then the touch calibration setting and the RUN
	''' line, into the given path, replacing an existing file. The comment header for touch
	''' calibration is written only when it is enabled, and an empty AutoStartApplication still
	''' yields RUN="".
	''' </summary>
	Private Function CreateStartDat(ByRef strStartDatPath As String) As Integer
		On Error GoTo CreateStartDat_err
		Dim iStartDatFileNumber As Integer


		iStartDatFileNumber = FreeFile()
		FileOpen(iStartDatFileNumber, strStartDatPath, OpenMode.Output)
		PrintLine(iStartDatFileNumber, ";")
		PrintLine(iStartDatFileNumber, "; Fabrikam Windows CE configuration file created by Fabrikam Embedded OS Installer")
		' Now is converted with the current culture, so the date format depends on the machine
		' running the installer.
		PrintLine(iStartDatFileNumber, "; Date:" & Now)
		PrintLine(iStartDatFileNumber, ";")
		PrintLine(iStartDatFileNumber, "")
		PrintLine(iStartDatFileNumber, ";")
		PrintLine(iStartDatFileNumber, "; BIN Filename")
		PrintLine(iStartDatFileNumber, ";")
		PrintLine(iStartDatFileNumber, "BINFILE=NK.bin")
		PrintLine(iStartDatFileNumber, "")
		If gUserDefinedOSConfig.WinCE.STARTDAT.TOUCHCAL Then
			PrintLine(iStartDatFileNumber, ";")
			PrintLine(iStartDatFileNumber, "; Touch calibration")
			PrintLine(iStartDatFileNumber, ";")
			PrintLine(iStartDatFileNumber, "TOUCHCAL=1")
		Else
			PrintLine(iStartDatFileNumber, "TOUCHCAL=0")
		End If
		PrintLine(iStartDatFileNumber, "")
		PrintLine(iStartDatFileNumber, ";")
		PrintLine(iStartDatFileNumber, "; Shell")
		PrintLine(iStartDatFileNumber, ";")
		PrintLine(iStartDatFileNumber, "RUN=""" & gUserDefinedOSConfig.WinCE.STARTDAT.AutoStartApplication & """")
		FileClose(iStartDatFileNumber)

		CreateStartDat = 0
		Exit Function
CreateStartDat_err:
		Err.Clear()
		' Closing here keeps the file number from staying open when a write fails after FileOpen.
		FileClose(iStartDatFileNumber)
		CreateStartDat = 1
	End Function

	''' <summary>
	''' Returns 0 without writing anything when ImageIDEnabled is off. Otherwise it builds the text
	''' in a temp file, copies that file to the root of the volume as IMAGEID.TXT and removes the
	''' temp file on both outcomes.
	''' </summary>
	Private Function CopyImageIDTxt(ByVal action As eoiAction) As Integer

		Dim TmpFileName As String
		Dim hFile As Integer

		Try


			'Create new temp file for image id
			If gUserDefinedOSConfig.ImageIDEnabled Then
				TmpFileName = System.IO.Path.GetTempFileName

				hFile = FreeFile()
				FileOpen(hFile, TmpFileName, OpenMode.Output)

				PrintLine(hFile, "------------------------------------------------------------------")

				PrintLine(hFile, "File:       IMAGEID.TXT")
				PrintLine(hFile, "Created by: " & gLocalize.GetString("AppName"))
				PrintLine(hFile, "------------------------------------------------------------------")
				PrintLine(hFile, "")

				PrintLine(hFile, "Operating system on disk: " & action.OS)
				PrintLine(hFile, "Date of production:       " & Today)

				' Drives identified through the geometry database show their stored description;
				' all others show vendor and product ID.
				If gDriveInformationTable(GlobalSelectedDriveNumber).AutoDetectGeometryMethod = eoiDiskGeometryAutodetectionMethod.Database Then
					PrintLine(hFile, "Device:                   " & gDriveInformationTable(GlobalSelectedDriveNumber).strDescription)
				Else
					PrintLine(hFile, "Device:                   " & gDriveInformationTable(GlobalSelectedDriveNumber).strVendorID & " " & gDriveInformationTable(GlobalSelectedDriveNumber).strProductID)
				End If
				PrintLine(hFile, "Created by:               " & My.User.Name & " on PC " & My.Computer.Name)

				PrintLine(hFile, "")

				' The user text block and its separator are added only when some text is set.
				If gUserDefinedOSConfig.ImageIDText <> "" Then
					PrintLine(hFile, gUserDefinedOSConfig.ImageIDText)
					PrintLine(hFile, "")
					PrintLine(hFile, "------------------------------------------------------------------")
				End If

				PrintLine(hFile, "Copyright (c) by Fabrikam")
				PrintLine(hFile, "------------------------------------------------------------------")
				PrintLine(hFile, "Fabrikam")
				PrintLine(hFile, "Sample Industries Ltd.")
				PrintLine(hFile, "Example Street 1")
				PrintLine(hFile, "A - 0000 Sampletown")
				PrintLine(hFile, "")
				PrintLine(hFile, "Tel:   +00 (0)0000/0000-0")
				PrintLine(hFile, "Fax:   +00 (0)0000/0000-00")
				PrintLine(hFile, "Email: office@fabrikam.example")
				PrintLine(hFile, "Web:   http://www.fabrikam.example")
				PrintLine(hFile, "------------------------------------------------------------------")
				FileClose(hFile)

				' A failed copy (DI_CopyFileToVolume not 0) deletes the temp file and returns 1; a
				' copied file is deleted below and 0 is returned.
				If DI_CopyFileToVolume(0, TmpFileName, "\IMAGEID.TXT", True) Then
					File.Delete(TmpFileName)
					Return 1
				End If

				If File.Exists(TmpFileName) Then
					File.Delete(TmpFileName)
				End If

			End If

			Return 0
		Catch ex As Exception
			' After the message box the file is closed and 1 is returned, so the caller reports the
			' failure.
			MsgBox(ex.Message, MsgBoxStyle.Critical, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name)
			If hFile <> 0 Then FileClose(hFile)
			Return 1
		End Try
	End Function

	''' <summary>
	''' Validation runs in order: an action is chosen, a drive is selected, and, for OS installs,
	''' the OS file path is given and all its files exist. The first failure throws with a localized
	''' message, and nothing in the drive table is changed until all checks pass.
	''' </summary>
	Private Sub AutomaticOSConfiguration()
		Dim i As Integer
		Dim action As eoiAction
		Dim OSDefinition As eoiOSConfig
		Dim reservedBytes, otherPartitionSize As Long
		Dim ii As Integer

		Try
			i = 0
			If ComboBoxActions.Text = "" Then Throw New ApplicationException(gLocalize.GetString("NoOSDefined"))
			action = GetSelectedAction()

			If GlobalSelectedDriveNumber = NO_DRIVE_SELECTED Then Throw New ApplicationException(gLocalize.GetString("NoDriveSelected"))

			If action.InstallOS And (ComboBoxOperatingSystemFiles.Text = "") Then Throw New IO.DirectoryNotFoundException(gLocalize.GetString("MissingOSFiles"))

			If action.InstallOS Then
				' A directory path gets a trailing backslash before AllOSFilesExist is called,
				' while a path naming an existing file, such as a zip, is left as it is.
				If Not File.Exists(ComboBoxOperatingSystemFiles.Text) AndAlso Directory.Exists(ComboBoxOperatingSystemFiles.Text) AndAlso Not ComboBoxOperatingSystemFiles.Text.EndsWith("\") Then ComboBoxOperatingSystemFiles.Text = ComboBoxOperatingSystemFiles.Text + "\"
				If Not AllOSFilesExist(ComboBoxOperatingSystemFiles.Text, False) Then Throw New IO.FileNotFoundException(gLocalize.GetString("MissingOSFiles"))
			End If

			OSDefinition = GetOperatingSystemDefinition(action)


			With gDriveInformationTable(GlobalSelectedDriveNumber)

				' The partition count comes only from the OS definition's minimum, overwriting
				' whatever the drive entry held before.
				.PartitionCnt = OSDefinition.MinPartitionCount

				If .PartitionCnt = 1 Then
					If OSDefinition.RemainingFreeSpaceOnDisk > 0 Then
						' RemainingFreeSpaceOnDisk is a percentage of the disk kept unpartitioned.
						' Example: disk 1000 and 10 gives 100 reserved, so partition 0 is 900.
						' Only a value over 100 makes the reservation exceed the disk.
						reservedBytes = CLng((gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize / 100) * OSDefinition.RemainingFreeSpaceOnDisk)
						If reservedBytes > .DiskSize Then Throw New ApplicationException(gLocalize.GetString("DeviceToSmallForSelectedOS"))
						.Partitions(0).PartitionSize = .DiskSize - reservedBytes
					Else
						' With no reservation the single partition fills the whole disk.
						.Partitions(0).PartitionSize = .DiskSize
					End If
				Else ' Partition 1 Size + OS Size

					If OSDefinition.CalculateMinPart1Size Then
						' This path measures the OS files through the form's controls, so it can
						' also throw for missing OS, STARTDAT or SETTINGS.REG files.
						.Partitions(0).PartitionSize = CalculateMinSizeFirstPartition()
						If .Partitions(0).PartitionSize > .DiskSize Then Throw New ApplicationException(gLocalize.GetString("DeviceToSmallForSelectedOS"))
					Else
						If OSDefinition.MinSizeFirstPartition > .DiskSize Then 'Enough space?
							Throw New ApplicationException(gLocalize.GetString("DeviceToSmallForSelectedOS"))
						Else
							.Partitions(0).PartitionSize = OSDefinition.MinSizeFirstPartition
						End If
					End If

					' Space left after the first partition is split evenly. Example: disk 1000,
					' first partition 400, three partitions gives 300 each. The integer division drops
					' the remainder, so the partitions never add up to more than the disk.
					otherPartitionSize = (.DiskSize - .Partitions(0).PartitionSize) \ (.PartitionCnt - 1)
					For ii = 1 To .PartitionCnt - 1
						.Partitions(ii).PartitionSize = otherPartitionSize
					Next
				End If

				' Every partition is reset to visible, created, formatted as FAT with type
				' PARTITION_FAT32, and named VOLUME0, VOLUME1 and so on. The hide flag is applied
				' only after this loop, so it is not cleared again.
				For i = 0 To .PartitionCnt - 1
					.Partitions(i).Hidden = False
					.Partitions(i).CreateVolume = True
					.Volumes(i).FormatVolume = True
					.Volumes(i).VolumeName = "VOLUME" & i
					.Volumes(i).Format = eoiFatTableFormat.Fat
					.Partitions(i).PartitionType = PARTITION_FAT32
				Next

				If action.HidePartitionOne = eoiHidePartition.Yes Then
					.Partitions(0).Hidden = True
				End If

			End With
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Sums the byte sizes of the non-empty file names in the OS definition, looked up in upper
	''' case under the chosen path. A path that is an existing file is treated as a zip and
	''' extracted to a random temp folder first. Any error is rethrown as an ApplicationException
	''' carrying only the message.
	''' </summary>
	Public Function GetSizeOfOperatingSystem() As Long
		Dim i As Integer
		Dim OSFilePath As String
		Dim strTempZIPFolder As String = ""
		Dim NKBINCompressed As Boolean = False
		Dim OSSize As Long = 0
		Dim OSFileFullPath As String = ""
		Dim OSDefinition As eoiOSConfig

		Try

			OSFilePath = ComboBoxOperatingSystemFiles.Text
			If OSFilePath.EndsWith("\") Then
				OSFilePath = OSFilePath.Remove(OSFilePath.Length - 1, 1)
			End If

			If Not AllOSFilesExist(ComboBoxOperatingSystemFiles.Text, False) Then Throw New ApplicationException(gLocalize.GetString("MissingOSFiles"))

			OSDefinition = GetOperatingSystemDefinition(GetSelectedAction())

			' Compression counts only when the definition supports it. The advanced view uses the
			' checkbox; otherwise the stored default setting applies.
			If OSDefinition.CompressionSupport Then
				If ToolStripButtonAdvancedOSConfig.Checked Then 'Advanced
					If CheckBoxCompressImage.CheckState = CheckState.Checked Then NKBINCompressed = True Else NKBINCompressed = False
				Else
					NKBINCompressed = My.Settings.WinCeDefaultCompression
				End If
			Else
				NKBINCompressed = False
			End If


			If File.Exists(OSFilePath) Then 'EmbeddedOS Zip File
				strTempZIPFolder = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName
				If Not Directory.Exists(strTempZIPFolder) Then Directory.CreateDirectory(strTempZIPFolder)
				ExtractZIPFile(OSFilePath, strTempZIPFolder, False)

				' VB string comparison treats Nothing and "" alike, so an empty relative path also
				' takes the else branch. When one is set, its last character is dropped, that
				' subfolder is moved into a second temp folder and the first folder is deleted, so
				' the later cleanup targets the second folder.
				If mRelPathOSFiles <> Nothing Then
					Dim strTempZIPPath = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName
					If Not Directory.Exists(strTempZIPPath) Then Directory.CreateDirectory(strTempZIPPath)

					Dim fafh = New FileAndFolderHelper

					Dim OldPath = strTempZIPFolder & "\" + Mid(mRelPathOSFiles, 1, Len(mRelPathOSFiles) - 1) & "\"
					strTempZIPPath += "\"
					fafh.MoveFolder(OldPath, strTempZIPPath)
					fafh.KillFolder(strTempZIPFolder, True)

					OSFilePath = strTempZIPPath
					strTempZIPFolder = strTempZIPPath
				Else
					OSFilePath = strTempZIPFolder
				End If

			End If

			For i = LBound(OSDefinition.OSFiles) To UBound(OSDefinition.OSFiles)
				If OSDefinition.OSFiles(i) <> "" Then
					OSFileFullPath = OSFilePath & "\" & UCase(OSDefinition.OSFiles(i))
					Select Case UCase(OSDefinition.OSFiles(i))
						Case "NK.BIN"
							If NKBINCompressed = False Then
								OSSize = OSSize + FileLen(OSFileFullPath)
							Else
								Dim tmpNK As String
								tmpNK = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName
								If File.Exists(tmpNK) Then
									File.Delete(tmpNK)
								End If
								CompressFile(OSFileFullPath, tmpNK)
								OSSize = OSSize + FileLen(tmpNK)
								If File.Exists(tmpNK) Then
									File.Delete(tmpNK)
								End If
							End If
						Case Else
							OSSize = OSSize + FileLen(OSFileFullPath)
					End Select
				End If
			Next i
			Return OSSize
		Catch ex As Exception
			Throw New ApplicationException(ex.Message)
		Finally
			' For a plain directory strTempZIPFolder stays "", Directory.Exists returns False, and
			' the user's OS folder is never deleted.
			If Directory.Exists(strTempZIPFolder) Then
				Directory.Delete(strTempZIPFolder, True)
			End If
		End Try
	End Function

	''' <summary>
	''' Adds to the OS size the image ID allowance when its checkbox is set, and a STARTDAT size.
	''' Outside the advanced view, the default STARTDAT size is always used. In the advanced view,
	''' it uses the default size or the user file's length depending on the radio button, and adds
	''' the SETTINGS.REG length when that option is checked.
	''' </summary>
	Public Function CalculateMinSizeFirstPartition() As Long

		Try
			Dim Gesamtgroesse As Long
			Gesamtgroesse = GetSizeOfOperatingSystem()
			' Nothing for a Long is 0, so an OS size of zero bytes is reported as missing OS
			' files.
			If Gesamtgroesse = Nothing Then Throw New ApplicationException(gLocalize.GetString("OSFilesNotFound"))
			If CheckBoxIdentificationFile.CheckState = CheckState.Checked Then
				Gesamtgroesse = Gesamtgroesse + SIZE_OF_IMAGEID
			End If

			If ToolStripButtonAdvancedOSConfig.Checked Then 'Advanced
				If RadioButtonCreateSTARTDATAutomatically.Checked Then
					Gesamtgroesse = Gesamtgroesse + SIZE_OF_DEFAULTSTARTDAT
				ElseIf RadioButtonUseAUserDefinedSTARTDAT.Checked Then
					If File.Exists(TextBoxStartDatPath.Text) = False Then Throw New ApplicationException(gLocalize.GetString("STARTDatNotFound"))
					Gesamtgroesse = Gesamtgroesse + FileLen(TextBoxStartDatPath.Text)
				End If
			Else
				Gesamtgroesse = Gesamtgroesse + SIZE_OF_DEFAULTSTARTDAT
			End If

			If ToolStripButtonAdvancedOSConfig.Checked AndAlso CheckBoxSETTINGSREG.Checked Then
				If File.Exists(TextBoxSETTINGSREG.Text) = False Then Throw New ApplicationException(gLocalize.GetString("SETTINGSREGNotFound"))
				Gesamtgroesse = Gesamtgroesse + FileLen(TextBoxSETTINGSREG.Text)
			End If

			'Add 1,5 MB For File System And NK.LOG
			Gesamtgroesse = Gesamtgroesse + CLng(1024 * 1024 * 1.5)
			Return Gesamtgroesse
		Catch ex As Exception
			Throw New ApplicationException(ex.Message)
		End Try
	End Function


End Class
