' Installs an operating system onto a selected drive. It looks up the chosen action and its OS
' definition in global tables, configures and validates settings, then hands a parameter object
' and a background worker to a modal progress dialog. Afterwards it waits for the worker and
' refreshes the drive list. The same partial form checks that the required OS files exist in a ZIP
' archive or a folder, and keeps a six-slot list of recently used paths in application settings.
' At load it initialises the disk image module and checks for admin rights or a helper service; on
' closing it waits for every worker before releasing that module.
#Region "Imports"
Imports System.ComponentModel
Imports System.IO
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.VisualBasic.ApplicationServices
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Xml
#End Region

Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

#Region "OS Installation"
    ''' <summary>
    ''' Automatic configuration must run before ValidateAndCollectSettings so that validation sees
    ''' the generated settings. When the advanced toolbar button is checked, the user's manual
    ''' configuration is left as it is. Any exception ends in a message box instead of reaching the
    ''' caller.
    ''' </summary>
    Public Sub EOI_InstallOperatingSystem()
        Try
            ' Throws when no action is selected or the name is unknown, which lands in the Catch
            ' below before any dialog opens.
            Dim selectedAction As eoiAction = GetSelectedAction()

            'configure if not manually configured by user
            If Me.ToolStripButtonAdvancedOSConfig.Checked = True Then
                'no configuration
            Else
                AutomaticOSConfiguration()
            End If

            'check settings
            If Not ValidateAndCollectSettings() Then
                ' Returning here skips the progress dialog and the drive list refresh.
                Exit Sub
            End If

            ' The worker receives this object through ThreadArgument; useFixedAction is False and
            ' fixedAction is Nothing, with progress starting at offset 0.
            Dim ProgressDialogParam As installOSThreadParams
            ProgressDialogParam = New installOSThreadParams
            ProgressDialogParam.baseProgressOffset = 0
            ProgressDialogParam.fixedAction = Nothing
            ProgressDialogParam.useFixedAction = False

            FormProgressDeviceAccess.ThreadArgument = ProgressDialogParam
            FormProgressDeviceAccess.Caption = selectedAction.Name
            FormProgressDeviceAccess.BackgroundWorker = Me.BackgroundWorkerInstallOS
            FormProgressDeviceAccess.Titel = gLocalize.GetString("InstallOSTitle")
            FormProgressDeviceAccess.DialogType = FormProgressDeviceAccess.ProgressDialogType.RunAction
            ' The maximum comes from the same selected action; with only InstallOS enabled it is
            ' 200.
            FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum = EOI_InstallOperatingSystemToDisk_GetProgressBarMaximum()
            FormProgressDeviceAccess.ShowDialog(Me)

            ' ShowDialog returns when the dialog closes, but the worker may still be running.
            ' Pumping messages until IsBusy turns False makes the refresh below run only after the
            ' worker has finished.
            While BackgroundWorkerInstallOS.IsBusy
                My.Application.DoEvents()
            End While

            EOI_RefreshDriveList()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, gLocalize.GetString("AppName"))
        End Try
    End Sub
    ''' <summary>
    ''' Starts at 100 and adds 100 for each enabled stage. For example, InstallOS and
    ''' BIOSUpdateSupport set, with no extended copy and no application data, gives 300. The lookups
    ''' throw when no action is selected or its OS has no definition.
    ''' </summary>
    Private Function EOI_InstallOperatingSystemToDisk_GetProgressBarMaximum() As Integer
        Dim selectedAction As eoiAction = GetSelectedAction()
        Dim OSConfig As eoiOSConfig = GetOperatingSystemDefinition(selectedAction)
        Dim progressBarMax As Integer = 100
        'Define Maximum of Progressbar
        If selectedAction.InstallOS Then progressBarMax += 100
        If selectedAction.ExtendedOSCopy Then progressBarMax += 100
        If IsApplicationDataAvailable() Then progressBarMax += 100
        If selectedAction.BIOSUpdateSupport Then progressBarMax += 100
        Return progressBarMax
    End Function
    ''' <summary>
    ''' With no declared type, the result is an Object holding 0 (enough space), 1 (under 1 MiB free
    ''' on volume 0) or 2 (the query returned nonzero or raised an error). For example, 524288 free
    ''' bytes gives 1.
    ''' </summary>
    Private Function CheckFreeSpaceOnFirstVolume()
        Dim DataSize As Long
        Dim FreeSize As Long
        Dim format As Integer

        On Error GoTo Error_Handler
        Dim VolumeName As String = ""

        If DI_GetVolumeInfo(0, format, VolumeName, DataSize, FreeSize) = 0 Then
            ' Less than 1 MB (1048576 bytes) free returns 1.
            If FreeSize < 1048576 Then
                Return 1
            Else
                Return 0
            End If
        Else
            Return 2
        End If
' Reached only through On Error, because every path above returns first; it clears the error and
' reports failure as 2.
Error_Handler:
        Err.Clear()
        Return 2
    End Function

    ''' <summary>
    ''' Takes the partition from the focused list item and rejects unsupported types and partitions
    ''' whose CreateVolume flag is off. Every failure, including those from the dialog or the
    ''' refresh, is rethrown as a new ApplicationException carrying only the message, so the caller
    ''' must handle it.
    ''' </summary>
    Private Sub ShowPropertyPage()
        Try
            'Check if Volume was selected
            If Me.ListViewPartitions.FocusedItem Is Nothing Then Throw New ApplicationException(gLocalize.GetString("NoPartitionSelected"))
            ' The focused item is the partition shown, whether chosen by mouse or keyboard.
            GlobalSelectedPartition = Me.ListViewPartitions.FocusedItem.Index
            Dim partitionType As Integer = gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(GlobalSelectedPartition).PartitionType
            Dim CreateVolume As Boolean = gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(GlobalSelectedPartition).CreateVolume

            If Not EOI_IsPartitionTypeSupported(partitionType) Then Throw New ApplicationException(gLocalize.GetString("PartitionNotSupported"))

            If CreateVolume = False Then
                Throw New ApplicationException(gLocalize.GetString("VolumeNotActivatedMsg"))

            End If

            ' Once the modal dialog closes, the configured partition list is rebuilt so that any
            ' changes show.
            FormPreferencesPartition.ShowDialog(Me)
            'update List
            RefreshConfiguredPartitionList()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only for the listed FAT-family constants and the literal 30. If the Catch ever
    ''' runs, the function falls off the end and returns False, the Boolean default. The message box
    ''' title is the name of this method, taken from stack frame 0.
    ''' </summary>
    Public Function EOI_IsPartitionTypeSupported(partitionType As Integer) As Boolean
        Try
            If partitionType = PARTITION_FAT_12 Or partitionType = PARTITION_FAT_16 Or partitionType = PARTITION_FAT_16_HIDDEN_BIGGER32 Or partitionType = PARTITION_FAT_16_HIDDEN_SMALLER32 Or partitionType = PARTITION_FAT32 Or partitionType = PARTITION_FAT_32_HIDDEN Or partitionType = PARTITION_FAT32_XINT13 Or partitionType = PARTITION_FAT_32_XINT13_HIDDEN Or partitionType = PARTITION_BR_ANYFAT Or partitionType = PARTITION_FAT16_HUGE Or partitionType = PARTITION_FAT_12_HIDDEN Or partitionType = PARTITION_FAT16_WIN95_LBA Or partitionType = 30 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, (New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name))
        End Try
    End Function
    ''' <summary>
    ''' Compression needs both the OS definition's CompressionSupport and the user's WinCE Compress
    ''' setting. If the definition lookup throws, a message is shown and False is returned, so
    ''' compression is skipped rather than the caller failing.
    ''' </summary>
    Private Function NeedToCompress(selectedAction As eoiAction) As Boolean
        Dim i As Byte
        Dim compress As Short = 0
        Try
            If GetOperatingSystemDefinition(selectedAction).CompressionSupport And gUserDefinedOSConfig.WinCE.Compress Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' PartitionCnt itself is used as the index of the last entry. With a count of 3, entry 3's
    ''' partition and volume fields are cleared, it is marked unused and the count becomes 2. A
    ''' count of zero or less changes nothing.
    ''' </summary>
    Private Sub cmdRemoveVolume_ClickEvent(eventSender As System.Object, eventArgs As System.EventArgs)
        Dim i As Integer
        'Check if a partition exists
        If gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt <= 0 Then Exit Sub
        'Delete the last partition
        i = gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt
        gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(i).PartitionSize = 0
        gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(i).VolumeSize = 0
        gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(i).PartitionType = PARTITION_ENTRY_UNUSED
        gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(i).DataSize = 0
        gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(i).FreeSize = 0
        gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(i).Format = 0
        gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(i).VolumeName = ""
        gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt = gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt - 1
        RefreshConfiguredPartitionList()
    End Sub
    ''' <summary>
    ''' Searches gEOIActions by name and returns the first match. It throws ApplicationException
    ''' when no action name is set and ArgumentException when the name matches no entry.
    ''' </summary>
    Public Function GetSelectedAction() As eoiAction
        Try
            Dim i As Integer

            If gActualSelectedAction = "" Then Throw New ApplicationException(gLocalize.GetString("CanNotGetAction"))

            Dim action As New eoiAction
            For i = LBound(gEOIActions) To UBound(gEOIActions)
                If gEOIActions(i).Name = gActualSelectedAction Then
                    Return gEOIActions(i)
                End If
            Next
            Throw New ArgumentException(gLocalize.GetString("CanNotGetAction"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Matches the action's OS against each definition's Name; the first match wins and no match
    ''' throws ArgumentException.
    ''' </summary>
    Public Function GetOperatingSystemDefinition(action As eoiAction) As eoiOSConfig
        Try
            Dim i As Integer

            For i = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If action.OS = gApplicationDefinedOSConfig(i).Name Then
                    Return gApplicationDefinedOSConfig(i)
                End If
            Next

            Throw New ArgumentException(gLocalize.GetString("CanNotGetOperatingSystem"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' An existing file is read as a ZIP archive; any other path is treated as a folder. A trailing
    ''' backslash is stripped first, so "C:\OS\" becomes "C:\OS". Only indexes up to nOSFiles - 1
    ''' are checked. mRelPathOSFiles is reset so that a prefix from an earlier call is not reused.
    ''' After an exception, a message is shown, the stream is closed and the function returns the
    ''' default False.
    ''' </summary>
    Public Function AllOSFilesExist(FileOrFolder As String, ShowMessageBox As Boolean) As Boolean
        Dim ZIS As ICSharpCode.SharpZipLib.Zip.ZipInputStream = Nothing
        Try
            Dim i As Short
            Dim j As Short = 0
            Dim osFileName As String = ""
            Dim action As eoiAction
            Dim OSInfos As eoiOSConfig

            i = 0
            j = 0
            osFileName = ""

            action = GetSelectedAction()
            OSInfos = GetOperatingSystemDefinition(action)

            mRelPathOSFiles = Nothing

            If FileOrFolder.EndsWith("\") Then
                FileOrFolder = FileOrFolder.Remove(FileOrFolder.Length - 1, 1)
            End If

            If System.IO.File.Exists(FileOrFolder) Then
                ' File with memory image
                For j = LBound(OSInfos.OSFiles) To OSInfos.nOSFiles - 1
                    ' ZipInputStream reads forward only, so the archive is reopened for each
                    ' required file and its scan restarts at the first entry.
                    ZIS = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(System.IO.File.OpenRead(FileOrFolder))
                    Dim FILEHEADER As ICSharpCode.SharpZipLib.Zip.ZipEntry = ZIS.GetNextEntry

                    If IsNothing(FILEHEADER) Then
                        If ShowMessageBox Then MsgBox(gLocalize.GetString("MissingFileInZIP") & " " & OSInfos.OSFiles(j), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
                        ZIS.Close()
                        Return False
                    End If

                    ' The condition never becomes True; the loop ends only by Exit Do on a match
                    ' or Return when the entries run out.
                    Do Until False
                        ' The match is a case-insensitive substring search, so a required name
                        ' found anywhere inside an entry path counts.
                        Dim matchPos As Long = InStr(UCase(FILEHEADER.Name), UCase(OSInfos.OSFiles(j)), CompareMethod.Text)

                        If matchPos > 0 Then
                            ' Mid is 1-based, so this is the text before the match. Entry
                            ' "image/NK.BIN" searched for "NK.BIN" gives matchPos 7 and prefix
                            ' "image/".
                            Dim PathOSFiles As String = Mid(FILEHEADER.Name, 1, matchPos - 1)

                            ' Get path to OS files
                            If mRelPathOSFiles Is Nothing Then
                                mRelPathOSFiles = PathOSFiles
                                Exit Do
                            Else

                                ' Check if OS files are on same path
                                If PathOSFiles = mRelPathOSFiles Then
                                    Exit Do
                                Else
                                    ZIS.Close()
                                    Return False
                                End If
                            End If
                        End If

                        FILEHEADER = ZIS.GetNextEntry
                        If IsNothing(FILEHEADER) Then
                            If ShowMessageBox Then MsgBox(gLocalize.GetString("MissingFileInZIP") & " " & OSInfos.OSFiles(j) & ".", MsgBoxStyle.Information, gLocalize.GetString("AppName"))
                            ZIS.Close()
                            Return False
                        End If

                    Loop

                    ZIS.Close()

                Next
                Return True
            Else
                ' Folder with memory images
                For j = LBound(OSInfos.OSFiles) To OSInfos.nOSFiles - 1
                    osFileName = OSInfos.OSFiles(j)

                    ' Dir returns "" when nothing matches; adding Hidden and System lets files
                    ' with those attributes count as present too.
                    If Not Dir(FileOrFolder & "\" & osFileName, FileAttribute.Hidden + FileAttribute.System) <> "" Then
                        If ShowMessageBox Then MsgBox(gLocalize.GetString("MissingFileInFolder") & " " & osFileName & ".", MsgBoxStyle.Information, gLocalize.GetString("AppName"))
                        Return False
                    End If
                Next
                Return True

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
            If ZIS IsNot Nothing Then ZIS.Close()

        End Try
    End Function

#End Region


    ''' <summary>
    ''' The form is disabled so no new work can start. Messages are then pumped until each of the
    ''' five workers is idle, in turn. Only after that is the path saved and the disk image module
    ''' closed, so no worker loses the module while it is still using it. If anything throws, the
    ''' form is enabled again.
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.Enabled = False

            While BackgroundWorkerCreateImage.IsBusy
                My.Application.DoEvents()
            End While

            While BackgroundWorkerExtractDiskImage.IsBusy
                My.Application.DoEvents()
            End While

            While BackgroundWorkerInstallOS.IsBusy
                My.Application.DoEvents()
            End While

            While BackgroundWorkerRefreshDriveList.IsBusy
                My.Application.DoEvents()
            End While

            While BackgroundWorkerRestoreImage.IsBusy
                My.Application.DoEvents()
            End While

            ' The combo text, whether typed or picked, becomes the path
            ' LoadAllRecentlyUsedOSPathes shows next time.
            My.Settings.LastUsedOSPath = ComboBoxOperatingSystemFiles.Text

            DI_CloseDiskImage()
            DI_Deinitialize()

        Catch ex As Exception
            Me.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Six slots run from OSPath (newest) to OSPath5 (oldest). An empty path or "\" throws
    ''' ArgumentException. A path already in any slot only becomes the current text and last used
    ''' path, and the order stays as it is. A new path shifts every slot down one, drops the old
    ''' OSPath5 value and takes the top slot.
    ''' </summary>
    Private Sub AddRecentlyUsedOSPath(path As String)
        If path = "\" Or path = "" Then Throw New ArgumentException

        If path = My.Settings.OSPath Or path = My.Settings.OSPath1 Or path = My.Settings.OSPath2 Or path = My.Settings.OSPath3 Or path = My.Settings.OSPath4 Or path = My.Settings.OSPath5 Then
            Me.ComboBoxOperatingSystemFiles.Text = path
            My.Settings.LastUsedOSPath = path
            Return
        End If

        My.Settings.OSPath5 = My.Settings.OSPath4
        My.Settings.OSPath4 = My.Settings.OSPath3
        My.Settings.OSPath3 = My.Settings.OSPath2
        My.Settings.OSPath2 = My.Settings.OSPath1
        My.Settings.OSPath1 = My.Settings.OSPath
        My.Settings.OSPath = path
        My.Settings.LastUsedOSPath = path
        LoadAllRecentlyUsedOSPathes()
    End Sub
    ''' <summary>
    ''' Lists the slots newest first and skips empty ones. The last used path is then shown even if
    ''' it is in no slot.
    ''' </summary>
    Private Sub LoadAllRecentlyUsedOSPathes()
        Me.ComboBoxOperatingSystemFiles.Items.Clear()
        If My.Settings.OSPath <> "" Then Me.ComboBoxOperatingSystemFiles.Items.Add(My.Settings.OSPath)
        If My.Settings.OSPath1 <> "" Then Me.ComboBoxOperatingSystemFiles.Items.Add(My.Settings.OSPath1)
        If My.Settings.OSPath2 <> "" Then Me.ComboBoxOperatingSystemFiles.Items.Add(My.Settings.OSPath2)
        If My.Settings.OSPath3 <> "" Then Me.ComboBoxOperatingSystemFiles.Items.Add(My.Settings.OSPath3)
        If My.Settings.OSPath4 <> "" Then Me.ComboBoxOperatingSystemFiles.Items.Add(My.Settings.OSPath4)
        If My.Settings.OSPath5 <> "" Then Me.ComboBoxOperatingSystemFiles.Items.Add(My.Settings.OSPath5)

        'Show the last used path
        Me.ComboBoxOperatingSystemFiles.Text = My.Settings.LastUsedOSPath
    End Sub
    ''' <summary>
    ''' True only for an authenticated user in the built-in Administrators role.
    ''' </summary>
    Public Function isAdministrator() As Boolean
        If My.User.IsAuthenticated Then
            If My.User.IsInRole(BuiltInRole.Administrator) Then
                'user is logged in AS ADMIN. 
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Reads setup.config next to the executable and collects the Language attribute of every Setup
    ''' element. Anything other than exactly one gives "en". "1033" maps to "en", "1031" to "de",
    ''' and any other value to "en". A missing file, malformed XML or a Setup element without
    ''' Language lands in the Catch, which shows a message and also returns "en".
    ''' </summary>
    Private Function GetInstalledLanguage() As String
        Try
            Dim result As IEnumerable(Of SetupLanguageEntry(Of String, String))

            Dim document As XDocument = XDocument.Load(My.Application.Info.DirectoryPath & "\setup.config")
            result = From p As XElement In document.Descendants("Setup") Select New SetupLanguageEntry(Of String, String)(p.Attribute("Language").Value)

            'if nothing found, set it to English
            If result.Count <= 0 Then Return "en"
            If result.Count > 1 Then Return "en"

            If result(0).Language = "1033" Then
                Return "en"
            ElseIf result(0).Language = "1031" Then
                Return "de"
            Else
                Return "en"
            End If

        Catch ex As Exception
            MsgBox(gLocalize.GetString("CanNotReadSetupInformation"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, gLocalize.GetString("AppName"))
            Return "en"
        End Try
    End Function

    Private Sub FormMain_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated

    End Sub

    ''' <summary>
    ''' Order matters. The disk image module must initialise first, and a nonzero result ends the
    ''' application through the Catch. A non-admin user needs the helper service, which switches the
    ''' module into service mode; without it the module is released and End stops the process at
    ''' once, without FormClosing running. OS definitions and actions must be configured before
    ''' AddEOIActions reads gEOIActions.
    ''' </summary>
    Private Sub frmMain_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            'Initialize Disk Image Module
            If DI_Initialize() <> 0 Then Throw New ApplicationException(gLocalize.GetString("CanNotInitBrDiskImageDll"))

            'We Need Administrator Rights to access the disk drive
            If isAdministrator() = False Then

                'Check if NormeLorSvcx is running
                Dim helper As New ServiceHelper()

                If helper.IsServiceInstalled("NormeLorSvcx") = True Then
                    'use NormeLorSvcx to access drive via administrator rights
                    DI_SetImageService(True)
                    'Switch UsingNormeLorService on
                    UsingNormeLorService = True
                Else
                    MsgBox(gLocalize.GetString("NotAnAdmin"), MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, gLocalize.GetString("AppName"))
                    DI_Deinitialize()
                    End 'end application
                End If
            Else
                'Not using NormeLorService
                UsingNormeLorService = False
            End If

            'Install Menu and Toolbar renderer
            MainMenu.Renderer = New clsMenuRenderer
            Toolbar.Renderer = New clsToolstripRenderer

            'Generate all symbolic name for all defined OS
            Call ConfigureAllOS()
            Call ConfigureAllActions()

            'Load recently used path
            LoadAllRecentlyUsedOSPathes()

            'Advanced mode starts with the default NK.BIN compression of the options
            CheckBoxCompressImage.Checked = My.Settings.WinCeDefaultCompression

            'Generate List of all available Actions
            Call AddEOIActions(ComboBoxActions)

            'Load Help Provider
            Me.HelpProvider.HelpNamespace = My.Application.Info.DirectoryPath & "\CalneBex.chm"

            ' Marks that no drive is chosen until the user picks one.
            GlobalSelectedDriveNumber = NO_DRIVE_SELECTED 'Initialize with invalid value

            'Ensure right Tab Shown
            TabControl.SelectedIndex = 0

            'disable all controls
            Call EnableDisableControls(False)

        Catch ex As Exception
            ' Any load failure shows a message titled with this method's name, releases the disk
            ' image module and ends the process.
            MsgBox(ex.Message, MsgBoxStyle.Critical, (New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name))

            'Close Disk Image
            DI_CloseDiskImage()

            'De-Initialize Disk Image Module
            DI_Deinitialize()
            End 'end application
        End Try
    End Sub

    ''' <summary>
    ''' Skips unnamed entries and hides extended actions unless ShowExtendedAction is set. The last
    ''' used action is restored when any entry in gEOIActions has that name, including entries
    ''' filtered out above; otherwise the first listed item is chosen. An empty list makes Items(0)
    ''' throw, and the exception is rethrown to the caller. ActivateAction runs only after the text
    ''' is set.
    ''' </summary>
    Private Sub AddEOIActions(ByRef o As System.Windows.Forms.ComboBox)
        Try
            Dim j As Integer

            'update List of all available Actions
            o.Items.Clear()
            For j = LBound(gEOIActions) To UBound(gEOIActions)
                If gEOIActions(j).Name <> "" Then
                    If Not My.Settings.ShowExtendedAction Then
                        If gEOIActions(j).ExtendedAction = False Then
                            o.Items.Add(gEOIActions(j).Name)
                        End If
                    Else
                        o.Items.Add(gEOIActions(j).Name)
                    End If
                End If
            Next

            '...and select the last used
            o.Text = ""
            For Each action As eoiAction In gEOIActions
                If action.Name = My.Settings.LastUsedAction Then o.Text = My.Settings.LastUsedAction
            Next
            If o.Text = "" Then o.Text = o.Items(0).ToString()
            Call ActivateAction()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class

''' <summary>
''' Holds the Language attribute value GetInstalledLanguage reads; it is fixed at construction and
''' exposed read-only.
''' </summary>
Public Class SetupLanguageEntry(Of T1, T2)

    Public Sub New(language As String)
        m_Language = language

    End Sub

    'use linq to import xml declaration
    Private m_Data As T1
    Public ReadOnly Property Data() As T1
        Get
            Return m_Data
        End Get
    End Property

    Private m_Language As String
    Public ReadOnly Property Language() As String
        Get
            Return m_Language
        End Get
    End Property
End Class
