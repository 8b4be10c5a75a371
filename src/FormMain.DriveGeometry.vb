' Gathers disk device details, picks a geometry (bytes per sector, sectors per track, tracks per
' cylinder) for a drive, builds tree labels, handles partition list and menu events, and starts an
' image restore. AutoDetectDriveGeometry first looks up the XML card database in cfcards.config by
' product ID, then by vendor ID. If neither finds a card, it falls back to a size match that
' prefers the manufacturer set in My.Settings, and finally to a fixed size table. Both detection
' routines write into the same DriveInformation passed ByRef, so a later step overwrites fields an
' earlier one set. Label, visibility and restore code read the shared gDriveInformationTable,
' indexed by drive number. The restore path collects a file and options, then hands a parameter
' object to a progress dialog that runs a background worker.
Imports System.ComponentModel
Imports System.Math
Imports System.Security.AccessControl
Imports System.Windows.Forms.ListView
Imports System.Xml.Linq
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Dialogs


Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Local Declarations"
#End Region

#Region "Common Form Element Declarations"
#End Region

    ''' <summary>
    ''' Fills the five ByRef strings from one device query and returns 0 on success; the implicit
    ''' return value of a VB function is 0, and only the error label sets 1.
    ''' </summary>
    Private Function GetDeviceInfo(ByRef BusType As String, _
                           ByRef VendorID As String, _
                           ByRef ProductID As String, _
                           ByRef ProductRevision As String, _
                           ByRef SerialNumber As String) As Integer
        Dim strDeviceInfoString As String
        Dim lngReturnValue As Integer
        Dim busTypeCode As Integer
        Dim deviceNumber As Integer
        Dim seperatorPosition As Integer


        ' Any runtime error, including one while splitting the info string, jumps to the label;
        ' outputs assigned before the failure keep their values.
        On Error GoTo err_GetDeviceInfo


        strDeviceInfoString = ""
        lngReturnValue = DI_GetDiskDeviceInfo(busTypeCode, deviceNumber, strDeviceInfoString)

        ' A nonzero result from the query counts as failure, so the function returns 1 and leaves
        ' every output parameter untouched.
        If lngReturnValue <> 0 Then
            GoTo err_GetDeviceInfo
        End If

        ' Codes 0 to 11 map to bus names; any other value, negative ones included, gives
        ' "Unknown".
        Select Case busTypeCode
            Case 0 : BusType = "Unknown"
            Case 1 : BusType = "SCSI"
            Case 2 : BusType = "ATAPI"
            Case 3 : BusType = "ATA"
            Case 4 : BusType = "1394"
            Case 5 : BusType = "SSA"
            Case 6 : BusType = "FIBRE"
            Case 7 : BusType = "USB"
            Case 8 : BusType = "RAID"
            Case 9 : BusType = "iSCSI"
            Case 10 : BusType = "SATA"  '(Not Support in W2K And Older Version Of wnt)
            Case 11 : BusType = "SAS"   '(Not Support in W2K And Older Version Of wnt)
            Case Else : BusType = "Unknown"

        End Select

        ' The info string holds line-feed separated fields in the order vendor, product, revision,
        ' serial. Each step takes the text before the first vbLf, trims spaces from it, and keeps
        ' the rest after the separator. For example, "ABC \nCF1\n1.0\nX9\n" yields "ABC", then
        ' "CF1", then "1.0", then "X9".
        seperatorPosition = InStr(1, strDeviceInfoString, vbLf, CompareMethod.Text)
        VendorID = Trim(Microsoft.VisualBasic.Left(strDeviceInfoString, seperatorPosition - 1))
        strDeviceInfoString = Trim(Microsoft.VisualBasic.Right(strDeviceInfoString, Len(strDeviceInfoString) - seperatorPosition))

        seperatorPosition = InStr(1, strDeviceInfoString, vbLf, CompareMethod.Text)
        ProductID = Trim(Microsoft.VisualBasic.Left(strDeviceInfoString, seperatorPosition - 1))
        strDeviceInfoString = Trim(Microsoft.VisualBasic.Right(strDeviceInfoString, Len(strDeviceInfoString) - seperatorPosition))

        seperatorPosition = InStr(1, strDeviceInfoString, vbLf, CompareMethod.Text)
        ProductRevision = Trim(Microsoft.VisualBasic.Left(strDeviceInfoString, seperatorPosition - 1))
        strDeviceInfoString = Trim(Microsoft.VisualBasic.Right(strDeviceInfoString, Len(strDeviceInfoString) - seperatorPosition))

        ' The serial number must also end with a line feed. Without one, InStr returns 0, Left
        ' gets a length of -1 and raises, and the error label returns 1.
        seperatorPosition = InStr(1, strDeviceInfoString, vbLf, CompareMethod.Text)
        SerialNumber = Trim(Microsoft.VisualBasic.Left(strDeviceInfoString, seperatorPosition - 1))
        ' Leaves before the label, so the success path keeps its result of 0.
        Exit Function


err_GetDeviceInfo:
        ' Clears the pending error so it does not reach the caller, then reports failure as 1.
        Err.Clear()
        GetDeviceInfo = 1
    End Function

    '**********************************************************************************
    'Desription: Chech if the Disk is Avilabe or alreadey in use by Windows
    'Parameters: diskNumber:   Number of the Disk
    '            accessible:   True if Disk is available
    'Returns:    0   If successful
    '            1   On any failure
    '**********************************************************************************
    Private Function EOI_DiskAvailable(ByVal diskNumber As Integer, ByRef accessible As Boolean) As Integer
        ' The first open tries with the second argument True. If that fails, a second try with
        ' False still counts as success (0), but reports the disk as not accessible. Only when
        ' both opens fail, or an exception occurs, is 1 returned.
        Try
            Dim lngReturnValue As Integer = 0

            lngReturnValue = DI_OpenDiskImage(diskNumber, True, True)
            If lngReturnValue = 0 Then
                accessible = True
                Return 0
            End If


            accessible = False
            lngReturnValue = DI_OpenDiskImage(diskNumber, False, True)
            If lngReturnValue = 0 Then
                Return 0
            End If

            Return 1
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Builds the tree label "&lt;type&gt; (&lt;letters&gt;:), &lt;description or vendor
    ''' product&gt;, &lt;size&gt; MBytes " from the drive's entry in gDriveInformationTable, and
    ''' returns "" after showing the error if anything throws.
    ''' </summary>
    Private Function CreateNodeText(ByVal lngDriveNumber As Integer) As String
        Try


            Dim nodeText As String = ""
            Dim logicalDriveLetters As String

            With gDriveInformationTable(lngDriveNumber)
                ' Media types other than these three add no type text.
                Select Case .MediaType
                    Case DRIVE_FIXED
                        nodeText = nodeText & gLocalize.GetString("HardDisk")
                    Case DRIVE_REMOVABLE
                        nodeText = nodeText & gLocalize.GetString("RemoveableDevice")
                    Case DRIVE_UNKNOWN
                        nodeText = nodeText & gLocalize.GetString("UnkownDevice")
                End Select
                logicalDriveLetters = LogicalDriveNumber2String(.LogicalDrives)
                ' An empty letter string means no volume is mounted, so the localized NotMounted
                ' text takes the place of the letters.
                If logicalDriveLetters <> "" Then
                    nodeText = nodeText & " (" & LogicalDriveNumber2String(.LogicalDrives) & ":), "
                Else
                    nodeText = nodeText & " (" & gLocalize.GetString("NotMounted") & "), "
                End If

                ' The stored description is shown only when the geometry came from the database; a
                ' size-based description such as "Unknown" falls through to vendor and product.
                ' Both sides of And are always evaluated.
                If .strDescription <> "" And .AutoDetectGeometryMethod = eoiDiskGeometryAutodetectionMethod.Database Then
                    nodeText = nodeText & .strDescription
                Else
                    If .strVendorID = "" And .strProductID = "" Then
                        nodeText = nodeText & gLocalize.GetString("UnkownDevice")
                    Else
                        If .strVendorID <> "" Then
                            nodeText = nodeText & .strVendorID
                        End If
                        ' nodeText already holds the type and letter part here, so it is never
                        ' empty and a space always goes before the product ID.
                        If nodeText <> "" Then
                            nodeText = nodeText & " "

                        End If

                        If .strProductID <> "" Then
                            nodeText = nodeText & .strProductID
                        End If
                    End If
                End If
                nodeText = nodeText & ", " & FileSizeBytes2FileSizeMBytes(.DiskSize) & " MBytes "
            End With

            Return (nodeText)

        Catch ex As Exception
            ' Frame 0 of a new stack trace is this method, so the message box title is the method
            ' name.
            MsgBox(ex.Message, MsgBoxStyle.Critical, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name)
            CreateNodeText = ""
        End Try


    End Function

    ''' <summary>
    ''' Reads cfcards.config from the program directory on every call and returns the ID attribute
    ''' of the first Manufacturer whose ManufacturerDescription text equals the argument, or "" when
    ''' none does or loading fails.
    ''' </summary>
    Public Function ConvertManufacturerDescriptionToManufacturerID(ByVal ManufacturerDescription As String) As String
        Try


            Dim xmlDatabase = XDocument.Load(My.Application.Info.DirectoryPath & "\cfcards.config")
            Dim ManufacturerDescriptions = From Manufacturers In xmlDatabase.Descendants("Manufacturer") _
                Where (Manufacturers.Element("ManufacturerDescription").Value = ManufacturerDescription) _
                Select Name = Manufacturers.Element("ManufacturerDescription").Value, ID = Manufacturers.Attribute("ID").Value

            ' Count runs the query once; indexing then takes the first match in document order.
            If ManufacturerDescriptions.Count = 0 Then
                Return ""
            End If
            Return ManufacturerDescriptions(0).ID
        Catch ex As Exception
            ' A missing file, bad XML or a Manufacturer lacking the element or attribute lands
            ' here: the user sees the message and the caller gets "".
            System.Windows.Forms.MessageBox.Show(ex.Message, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 when a geometry was set, 1 when the drive rounds to 0 MB or less, and 2 on an
    ''' exception.
    ''' </summary>
    Private Function AutoDetectDriveGeometry_bySize(ByRef DrvInfo As DriveInformation) As Integer

        Dim strDescription As String = ""
        Dim lngCFSize As Long

        Try


            Dim xmlDatabase = XDocument.Load(My.Application.Info.DirectoryPath & "\cfcards.config")

            ' DiskSize in bytes becomes MB as a Double, and assigning it to a Long rounds it. For
            ' example, 1,000,000,000 bytes is 953.67 MB, stored as 954.
            lngCFSize = DrvInfo.DiskSize / 1024 / 1024
            ' The preferred manufacturer's description from settings is turned into its ID; only
            ' cards whose ManufacturerID attribute equals that ID are considered below.
            Dim PreferredManufacturerID As String = ConvertManufacturerDescriptionToManufacturerID(My.Settings.PreferredCFManufacturer)
            ' Cards are sorted by size, largest first, so the loop meets smaller cards later.
            Dim PreferredCFCards = From CFCards In xmlDatabase.Descendants("CFCard") _
             Where (CFCards.Attribute("ManufacturerID").Value = PreferredManufacturerID) _
             Order By CInt(CFCards.Element("size").Value) Descending _
             Select Name = CFCards.Attribute("name").Value, _
                    SizeMB = CFCards.Element("size").Value, _
                    SectorsPerTracks = CFCards.Element("gemoSectorsPerTrack").Value, _
                    TracksPerCylinder = CFCards.Element("gemoTracksPerCylinder").Value, _
                    BytesPerSector = CFCards.Element("gemoBytesPerSector").Value

            If PreferredCFCards.Count <> 0 Then
                ' Every card that holds the drive overwrites the fields, so the smallest card at
                ' least as large as the drive wins. For example, a 954 MB drive against 2048, 1024
                ' and 512 MB cards is written for 2048, then 1024; 512 is skipped, so 1024
                ' remains.
                For Each PreferredCFCard In PreferredCFCards
                    If lngCFSize <= PreferredCFCard.SizeMB Then
                        DrvInfo.DiskGeometry.DetectedByEOI.BytesPerSector = CInt(PreferredCFCard.BytesPerSector)
                        DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = CInt(PreferredCFCard.SectorsPerTracks)
                        DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = CInt(PreferredCFCard.TracksPerCylinder)
                        DrvInfo.lngAutoDetectCFSize = CInt(PreferredCFCard.SizeMB)
                        DrvInfo.strDescription = PreferredCFCard.Name
                        DrvInfo.AutoDetectGeometryMethod = eoiDiskGeometryAutodetectionMethod.Size
                    End If
                Next
                ' The card match is kept only when a card holds the drive and the drive has at
                ' least half the card's listed size. For example, a 954 MB drive against a 1024 MB
                ' card gives 1908 >= 1024, so the database geometry stands. If the nearest card is
                ' 2048 MB, 1908 < 2048 and the size table below is used instead.
                If DrvInfo.AutoDetectGeometryMethod = eoiDiskGeometryAutodetectionMethod.Size And (lngCFSize * 2) >= DrvInfo.lngAutoDetectCFSize Then
                    Return 0
                End If
            End If

            ' Size table fallback: always 512 bytes per sector, description "Unknown", and the
            ' rounded drive size as the card size.
            If lngCFSize > 0 Then
                DrvInfo.DiskGeometry.DetectedByEOI.BytesPerSector = 512
                DrvInfo.strDescription = "Unknown"
                DrvInfo.AutoDetectGeometryMethod = eoiDiskGeometryAutodetectionMethod.Size
                DrvInfo.lngAutoDetectCFSize = lngCFSize
                ' Thresholds are in MB, and each bracket includes its upper bound. A 954 MB drive
                ' falls under 1024, giving 63 sectors per track and 32 tracks per cylinder;
                ' anything above 4096 gets 255 tracks.
                If lngCFSize <= 16 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 32
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 2
                ElseIf lngCFSize <= 32 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 32
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 4
                ElseIf lngCFSize <= 64 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 32
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 4
                ElseIf lngCFSize <= 128 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 32
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 8
                ElseIf lngCFSize <= 256 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 32
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 16
                ElseIf lngCFSize <= 512 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 63
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 16
                ElseIf lngCFSize <= 1024 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 63
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 32
                ElseIf lngCFSize <= 2048 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 63
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 64
                ElseIf lngCFSize <= 4096 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 63
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 128
                ElseIf lngCFSize > 4096 Then
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = 63
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = 255
                End If

                Return 0
            Else
                ' A size of 0 (under half a megabyte) returns 1 with no geometry written.
                Return 1
            End If
        Catch ex As Exception
            ' Shows the error titled with this method's name and returns 2, which the caller
            ' treats as not detected.
            System.Windows.Forms.MessageBox.Show(ex.Message, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 2
        End Try

    End Function
    ''' <summary>
    ''' Returns 0 when a database card was chosen, and 2 when no card matched, none was large
    ''' enough, or an exception occurred.
    ''' </summary>
    Private Function AutoDetectDriveGeometry_ByDatabase(ByRef DrvInfo As DriveInformation) As Integer

        Dim lngCFSize As Long

        Try


            Dim xmlDatabase = XDocument.Load(My.Application.Info.DirectoryPath & "\cfcards.config")

            Dim ProductID As String = DrvInfo.strProductID
            Dim VendorID As String = DrvInfo.strVendorID
            lngCFSize = DrvInfo.DiskSize / 1024 / 1024

            ' Like matches cards whose DeviceName starts with the product ID, so any pattern
            ' characters in the ID act as wildcards. Longer device names sort first.
            Dim foundCFcards = From CFCards In xmlDatabase.Descendants("CFCard") _
                Where (CFCards.Element("DeviceName").Value Like ProductID & "*") _
                Order By CFCards.Element("DeviceName").Value.Length Descending _
                Select Name = CFCards.Attribute("name").Value, _
                SizeMB = CFCards.Element("size").Value, _
                SectorsPerTracks = CFCards.Element("gemoSectorsPerTrack").Value, _
                TracksPerCylinder = CFCards.Element("gemoTracksPerCylinder").Value, _
                BytesPerSector = CFCards.Element("gemoBytesPerSector").Value

            ' The vendor ID is tried only when the product ID matched nothing.
            If foundCFcards.Count = 0 Then
                foundCFcards = From CFCards In xmlDatabase.Descendants("CFCard") _
                    Where (CFCards.Element("DeviceName").Value Like VendorID & "*") _
                    Order By CFCards.Element("DeviceName").Value.Length Descending _
                    Select Name = CFCards.Attribute("name").Value, _
                    SizeMB = CFCards.Element("size").Value, _
                    SectorsPerTracks = CFCards.Element("gemoSectorsPerTrack").Value, _
                    TracksPerCylinder = CFCards.Element("gemoTracksPerCylinder").Value, _
                    BytesPerSector = CFCards.Element("gemoBytesPerSector").Value
            End If

            If foundCFcards.Count = 0 Then
                Return 2
            End If

            ' The last card in the sorted order that holds the drive wins. Among qualifying
            ' matches, that is the one with the shortest DeviceName; on equal lengths, the one
            ' later in the file.
            For Each foundCFcard In foundCFcards
                If lngCFSize <= foundCFcard.SizeMB Then
                    DrvInfo.DiskGeometry.DetectedByEOI.BytesPerSector = CInt(foundCFcard.BytesPerSector)
                    DrvInfo.DiskGeometry.DetectedByEOI.SectorsPerTracks = CInt(foundCFcard.SectorsPerTracks)
                    DrvInfo.DiskGeometry.DetectedByEOI.TracksPerCylinder = CInt(foundCFcard.TracksPerCylinder)
                    DrvInfo.lngAutoDetectCFSize = CInt(foundCFcard.SizeMB)
                    DrvInfo.strDescription = foundCFcard.Name
                    DrvInfo.AutoDetectGeometryMethod = eoiDiskGeometryAutodetectionMethod.Database
                End If
            Next
            ' When none of the cards holds the drive, 2 lets the size-based method run.
            If DrvInfo.AutoDetectGeometryMethod <> eoiDiskGeometryAutodetectionMethod.Database Then
                Return 2
            End If
            Return 0

        Catch ex As Exception
            ' The error is shown, and 2 lets the caller go on to the size-based method.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            Return 2
        End Try
    End Function
    ''' <summary>
    ''' Tries the database first, then size; returns 0 if either set a geometry, otherwise 1.
    ''' </summary>
    Private Function AutoDetectDriveGeometry(ByRef DrvInfo As DriveInformation) As Integer

        Try


            If AutoDetectDriveGeometry_ByDatabase(DrvInfo) = 0 Then
                Return 0
            End If

            If AutoDetectDriveGeometry_bySize(DrvInfo) = 0 Then
                Return 0
            End If

            Return 1

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name)
            Return 1
        End Try


    End Function

    ''' <summary>
    ''' Decides whether a fixed drive appears in the list. The result starts as True, so an option
    ''' value outside the three cases shows the drive, and any error hides it.
    ''' </summary>
    Private Function ShowThisFixedDrive(ByRef lngDriveOptions As Integer, _
                                        ByRef lngDriveIndex As Integer) As Boolean

        On Error GoTo ErrShowFixedDrives

        ShowThisFixedDrive = True
        Select Case lngDriveOptions
            Case FixedDisks._Show  'All
                ShowThisFixedDrive = True
            Case FixedDisks._NeverShow  'None of them
                ShowThisFixedDrive = False
            Case FixedDisks._ShowIfUSBorPCMCIA  'Spcial, like USB or PCMCIA
                ' Bus type is compared in upper case, so "usb" and "Pcmcia" also keep the drive
                ' visible; any other bus hides it.
                If (UCase$(gDriveInformationTable(lngDriveIndex).strBusType) = "USB") Or (UCase$(gDriveInformationTable(lngDriveIndex).strBusType) = "PCMCIA") Then
                Else
                    ShowThisFixedDrive = False
                End If
        End Select
        Exit Function

ErrShowFixedDrives:
        Err.Clear()
        ShowThisFixedDrive = False
    End Function

    ''' <summary>
    ''' Tests one bit of Value. For example, Value 5 at Position 2 gives 5 And 4 = 4, so True.
    ''' </summary>
    Private Function BitL(ByVal Value As Integer, ByVal Position As Byte) As Boolean

        '*************************************************************************
        'Desc: Emulate the VB6 Bitwise operators
        'Note: Position == Bit Position  31 --> 30 --> 29.... --> 0
        '*************************************************************************

        Select Case Position

            Case 0 To 30
                BitL = (Value And 2 ^ Position) <> 0

            ' Bit 31 is the sign bit of an Integer, so it is set exactly when Value is negative.
            Case 31
                BitL = (Value < 0)

            Case Else
                ' Positions above 31 raise runtime error 6 to the caller.
                Err.Raise(6)  'Overflow

        End Select

    End Function

#Region "Partitions Listview"
    Private Sub listViewPartitions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ListViewPartitions.Click


        '#############################################################################
        '##### FUNCTIONS: The selected Partition gets saved in Global         ########
        '#####            Variable for mor easy access in child windows      ########
        '#############################################################################

        Try

            ' Stores the focused row's index in GlobalSelectedPartition for later use, and only
            ' when the list has rows.
            If ListViewPartitions.Items.Count > 0 Then
                GlobalSelectedPartition = ListViewPartitions.FocusedItem.Index
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Double-click opens the property page; errors show as an information box with the app name.
    ''' </summary>
    Private Sub listViewPartitions_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ListViewPartitions.DoubleClick
        Try

            ShowPropertyPage()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub


    Private Sub ListViewPartitions_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListViewPartitions.ItemSelectionChanged

    End Sub

    Private Sub listViewPartitions_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles ListViewPartitions.KeyDown


        Try

            ' Enter opens the same property page as a double-click.
            If eventArgs.KeyCode = Windows.Forms.Keys.Enter Then
                ShowPropertyPage()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub

#End Region

#Region "Menu (MNU)"

    Public Sub MNU_DRIVES_REFRESH_TARGET_DRIVES_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MNU_DRIVES_REFRESH_TARGET_DRIVES.Click
        ' Rebuilds the drive list on request.
        EOI_RefreshDriveList()
    End Sub

    Public Sub MNU_EXTRAS_ABOUT_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MNU_EXTRAS_ABOUT.Click
        FormAbout.ShowDialog(Me)
    End Sub

    Public Sub MNU_FILE_EXIT_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MNU_FILE_EXIT.Click
        Close()
    End Sub

    Public Sub MNU_HELP_CONTENT_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MNU_HELP_CONTENT.Click
        ' Opens help with argument 0, the same call F1 makes below.
        OpenOnlineHelp(0)
    End Sub

    ''' <summary>
    ''' F1 opens the help as Help > Contents does: Mono's HelpProvider opens no help file.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.F1 Then
            OpenOnlineHelp(0)
            ' True marks F1 as handled, so the base class does not process it further.
            Return True
        End If
        ' All other keys go through normal form processing.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Saving before the dialog makes Reload on cancel go back to the values in effect when the
    ''' dialog opened, discarding edits made inside it.
    ''' </summary>
    Public Sub MNU_OPTIONS_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MNU_OPTIONS.Click

        'Save Values in Settings
        My.Settings.Save()

        If FormOptions.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'Save new Values in Settings

            My.Settings.Save()
            'Refresh Actions List
            AddEOIActions(ComboBoxActions)

            ' The drive list is rebuilt only when the options dialog reports that it needs it.
            If FormOptions.NeedDriveListRefresh Then
                EOI_RefreshDriveList()
            End If

        Else
            'Restore Last settings
            My.Settings.Reload()
        End If
    End Sub

#End Region

#Region "Restore Image"
    ''' <summary>
    ''' Restores a chosen image file onto GlobalSelectedDriveNumber: pick a file, check support and
    ''' size, choose a method, then run the write in the progress dialog and refresh the drives.
    ''' </summary>
    Private Sub EOI_RestoreImage()
        Dim diskImageFileName As String = ""
        Dim restoreMethode As FormRestoreImage.RestoreMethodEnum
        Dim forcedGeometry As eoiForcedUsedDiskGeometry
        Dim driveSize As Long
        Dim DiskIsNotSupported As Boolean = False
        Dim showformRestoreImage As Boolean = False


        ' The target size in bytes comes from the selected drive's table entry and is compared
        ' below with the image's needs.
        driveSize = gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize

        Try


            'Önen des Abbilddateidialogs
            With CommonDialogOpen
                .RestoreDirectory = True
                .AutoUpgradeEnabled = True
                .Title = gLocalize.GetString("SelectDiskImageFile")
                .DefaultExt = "eo2"
                .Filter = gLocalize.GetString("ImageFileType") & " (*.eo2;*.eoi)|*.eo2;*.eoi"
                .CheckFileExists = True
                .CheckPathExists = True

                ' Cancelling the file dialog ends the restore with nothing changed.
                If .ShowDialog <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                diskImageFileName = .FileName
                ' The flag is False for the extension eo2 in any case and True otherwise.
                If LCase(System.IO.Path.GetExtension(diskImageFileName)) = ".eo2" Then
                    mSetImageClean = False
                Else
                    mSetImageClean = True
                End If

            End With

            'checking if image is supported (and optimized)
            If EOI_IsDeviceOrDiskImageSupported(diskImageFileName) = False Then
                If MsgBox(gLocalize.GetString("DiskImageNotSupported") & vbCrLf & vbCrLf & gLocalize.GetString("ImageWarning"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, gLocalize.GetString("AppName")) = MsgBoxResult.No Then
                    Exit Sub
                End If
                showformRestoreImage = True

            End If
            Dim lngNeedStorage As Long

            ' An unsupported image needs its full disk size on the target; a supported one needs
            ' only its used space. Either way, a target that is too small stops the restore with a
            ' message giving the needed MB.
            If showformRestoreImage = True Then
                lngNeedStorage = EOI_GetDiskSizeOfDiskImage(diskImageFileName)
                If lngNeedStorage > driveSize Then
                    Throw New ApplicationException(gLocalize.GetString("DeviceToSmall_1") & " " & CInt(FileSizeBytes2FileSizeMBytes(lngNeedStorage)) & " MB " & gLocalize.GetString("DeviceToSmall_2"))
                End If

            Else
                lngNeedStorage = EOI_GetUsedSpaceInDiskImage(diskImageFileName)
                If lngNeedStorage > driveSize Then
                    Throw New ApplicationException(gLocalize.GetString("DeviceToSmall_1") & " " & CInt(FileSizeBytes2FileSizeMBytes(lngNeedStorage)) & " MB " & gLocalize.GetString("DeviceToSmall_2"))
                End If
            End If

            If showformRestoreImage = False Then
                If FormRestoreImage.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                restoreMethode = FormRestoreImage.SelectedRestoreMethod

                forcedGeometry = FormRestoreImage.ForcedDiskGeometry
            Else
                ' In this path forcedGeometry stays at its default value.
                restoreMethode = FormRestoreImage.RestoreMethodEnum.BitByBit
            End If

            'Setting up the progress form
            FormProgressDeviceAccess.Caption = gLocalize.GetString("RestoreImageCaption")
            FormProgressDeviceAccess.BackgroundWorker = BackgroundWorkerRestoreImage
            FormProgressDeviceAccess.Titel = gLocalize.GetString("RestoreImageTitle")
            FormProgressDeviceAccess.DialogType = FormProgressDeviceAccess.ProgressDialogType.Write


            ' The overall progress bar range depends on the method: 100 for bit-by-bit, 500
            ' otherwise.
            If restoreMethode = FormRestoreImage.RestoreMethodEnum.BitByBit Then
                FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum = 100
            Else
                FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum = 500
            End If
            ' File name, method and forced geometry travel to the background worker through
            ' ThreadArgument.
            Dim myparams As restoreImageThreadParams = New restoreImageThreadParams()
            myparams.diskImageFileName = diskImageFileName
            myparams.restoreMethode = restoreMethode
            myparams.forcedGeometry = forcedGeometry


            FormProgressDeviceAccess.ThreadArgument = myparams

            ' The dialog is modal, so the refresh below runs only after the restore ends, and
            ' shows the drive's new state.
            FormProgressDeviceAccess.ShowDialog(Me)

            EOI_RefreshDriveList()

        Catch ex As Exception
            ' A too-small target or any other failure is reported here, and the drive list is not
            ' refreshed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

#End Region

End Class
