' Shows and edits the disk geometry of the drive selected by GlobalSelectedDriveNumber, reading
' from and writing to that drive's entry in gDriveInformationTable. On load, the combo box is
' filled with card names from cfcards.config. LoadSettings then copies the entry's flag, manual
' values and identity fields into the controls, and UpdateDiskGeometrieValues shows the geometry
' that the selected action forces. ButtonSetGeometry copies the chosen card's values from the same
' file into the manual text boxes. ButtonOK runs CheckSettings before SaveSettings, so the text
' boxes hold numeric text before CInt converts them, and only then closes the form.
Option Explicit On

Friend Class FormDriveProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the radio button choice into the drive entry. The three manual values are stored only
    ''' when manual geometry is checked, so choosing automatic keeps the manual numbers stored
    ''' earlier. Any failure is rethrown as an ApplicationException with the same message, which the
    ''' error handler in ButtonOK_Click shows.
    ''' </summary>
    Private Function SaveSettings() As Integer

        Try
            Dim intDriveNumber As Integer
            ' The global is read once, so every write in this method goes to the same table entry.
            intDriveNumber = GlobalSelectedDriveNumber

            If RadioButtonManualDiskGeometry.Checked = True Then
                gDriveInformationTable(intDriveNumber).DiskGeometry.bManualGeometrie = True
                ' CInt accepts any text that IsNumeric passed, rounding fractions to the nearest
                ' integer and ties to even, so "512.5" gives 512. Text outside the Integer range
                ' throws an OverflowException here.
                gDriveInformationTable(intDriveNumber).DiskGeometry.ManuallySet.BytesPerSector = CInt(TextboxBytesPerSector.Text)
                gDriveInformationTable(intDriveNumber).DiskGeometry.ManuallySet.SectorsPerTracks = CInt(TextboxSectorsPerTrack.Text)
                gDriveInformationTable(intDriveNumber).DiskGeometry.ManuallySet.TracksPerCylinder = CInt(TextboxTracksPerCylinder.Text)
            Else
                gDriveInformationTable(intDriveNumber).DiskGeometry.bManualGeometrie = False
            End If

        Catch ex As Exception
            Throw New ApplicationException(ex.Message)

        End Try

    End Function

    Private Sub cmdOK_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Returns 0 when all three text boxes hold numeric text, and otherwise 1 after a message for
    ''' the first box that fails, checked in the order bytes, tracks, sectors. IsNumeric checks only
    ''' that the text parses, so values such as "0" or "-1" pass.
    ''' </summary>
    Private Function CheckSettings() As Integer

        Try
            If Not IsNumeric(TextboxBytesPerSector.Text) Then
                MsgBox(gLocalize.GetString("NumericValueBytesPerSector"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gLocalize.GetString("AppName"))
                Return 1
            End If

            If Not IsNumeric(TextboxTracksPerCylinder.Text) Then
                MsgBox(gLocalize.GetString("NumericValueTracksPerCylinder"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gLocalize.GetString("AppName"))
                Return 1
            End If

            If Not IsNumeric(TextboxSectorsPerTrack.Text) Then
                MsgBox(gLocalize.GetString("NumericValueSectorsPerTrack"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gLocalize.GetString("AppName"))
                Return 1
            End If

            Return 0

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, gLocalize.GetString("AppName"))
            Return 1

        End Try

    End Function
    ''' <summary>
    ''' Errors are captioned with the name of the method at stack frame 0, which is this handler.
    ''' </summary>
    Private Sub frmDriveProperties_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            FillUpManualGeometrieComboBox()
            LoadSettings()

            ' Workaound for Frame-Bug
            MyTabControl.SelectTab(0)

            ' The help file path set here is also the one that ProcessCmdKey opens on F1.
            HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "\CalneBex.chm"

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, New Diagnostics.StackTrace().GetFrame(0).GetMethod.Name)

        End Try
    End Sub

    ''' <summary>
    ''' Fills the read-only labels from one of two geometry sources in the drive entry. The EOI case
    ''' shows the auto-detected size in MB and the autodetection method. The Windows case shows
    ''' DiskSize in bytes and the vendor and product IDs. Any other reportedBy value leaves the
    ''' labels unchanged.
    ''' </summary>
    Private Sub UpdateDiskGeometrieValues(ByVal reportedBy As eoiForcedUsedDiskGeometry)

        Dim intDriveNUmber As Integer
        intDriveNUmber = GlobalSelectedDriveNumber

        Select Case reportedBy
            Case eoiForcedUsedDiskGeometry.EOI
                LabelSectorsPerTrack.Text = CStr(gDriveInformationTable(intDriveNUmber).DiskGeometry.DetectedByEOI.SectorsPerTracks)
                LabelBytesPerSector.Text = CStr(gDriveInformationTable(intDriveNUmber).DiskGeometry.DetectedByEOI.BytesPerSector)
                LabelTracksPerCylinder.Text = CStr(gDriveInformationTable(intDriveNUmber).DiskGeometry.DetectedByEOI.TracksPerCylinder)
                LabelCFSize.Text = CStr(gDriveInformationTable(intDriveNUmber).lngAutoDetectCFSize) & " MB"

                ' Methods other than Database and Size, including unset values, show the localized
                ' unknown-method text.
                Select Case gDriveInformationTable(intDriveNUmber).AutoDetectGeometryMethod
                    Case eoiDiskGeometryAutodetectionMethod.Database
                        LabelDetectionMethod.Text = gLocalize.GetString("MethodDatabase")
                    Case eoiDiskGeometryAutodetectionMethod.Size
                        LabelDetectionMethod.Text = gLocalize.GetString("MethodCompactFlashSize")
                    Case Else
                        LabelDetectionMethod.Text = gLocalize.GetString("MethodUnkown")
                End Select

                ' An empty description falls back to the localized unknown-device text.
                If gDriveInformationTable(intDriveNUmber).strDescription = "" Then
                    LabelDeviceDescription.Text = gLocalize.GetString("UnkownDevice")
                Else
                    LabelDeviceDescription.Text = gDriveInformationTable(intDriveNUmber).strDescription
                End If

            Case eoiForcedUsedDiskGeometry.Windows
                LabelSectorsPerTrack.Text = CStr(gDriveInformationTable(intDriveNUmber).DiskGeometry.ReportedByWindows.SectorsPerTracks)
                LabelBytesPerSector.Text = CStr(gDriveInformationTable(intDriveNUmber).DiskGeometry.ReportedByWindows.BytesPerSector)
                LabelTracksPerCylinder.Text = CStr(gDriveInformationTable(intDriveNUmber).DiskGeometry.ReportedByWindows.TracksPerCylinder)
                LabelCFSize.Text = CStr(gDriveInformationTable(intDriveNUmber).DiskSize) & " Bytes"

                LabelDetectionMethod.Text = gLocalize.GetString("ReportedByWindows")
                LabelDeviceDescription.Text = gDriveInformationTable(intDriveNUmber).strVendorID & " " & gDriveInformationTable(intDriveNUmber).strProductID

        End Select

    End Sub

    ''' <summary>
    ''' The action's ForceUsedGeometry decides which geometry source is displayed. Any exception is
    ''' swallowed, so the controls after a failing step keep whatever values they had before.
    ''' </summary>
    Private Sub LoadSettings()

        Try
            Dim eAction As eoiAction
            Dim intDriveNumber As Integer

            eAction = FormMain.GetSelectedAction()

            intDriveNumber = GlobalSelectedDriveNumber

            ' The panels are enabled here directly, as no CheckedChanged event follows when the
            ' button is already checked from an earlier show.
            If gDriveInformationTable(intDriveNumber).DiskGeometry.bManualGeometrie = True Then
                RadioButtonManualDiskGeometry.Checked = True
                PanelAutomaticDiskGeometry.Enabled = False
                PanelManualDiskGeometry.Enabled = True
            Else
                RadioButtonAutomaticDiskGeometry.Checked = True
                PanelAutomaticDiskGeometry.Enabled = True
                PanelManualDiskGeometry.Enabled = False
            End If

            ' The manual values are always loaded, even in automatic mode, so switching to manual
            ' shows the numbers stored earlier.
            TextboxSectorsPerTrack.Text = CStr(gDriveInformationTable(intDriveNumber).DiskGeometry.ManuallySet.SectorsPerTracks)
            TextboxBytesPerSector.Text = CStr(gDriveInformationTable(intDriveNumber).DiskGeometry.ManuallySet.BytesPerSector)
            TextboxTracksPerCylinder.Text = CStr(gDriveInformationTable(intDriveNumber).DiskGeometry.ManuallySet.TracksPerCylinder)

            UpdateDiskGeometrieValues(eAction.ForceUsedGeometry)

            RadioButtonManualDiskGeometry.Checked = gDriveInformationTable(intDriveNumber).DiskGeometry.bManualGeometrie
            LabelBusType.Text = gDriveInformationTable(intDriveNumber).strBusType
            LabelDiskSize.Text = FileSizeBytes2FileSizeMBytes(gDriveInformationTable(intDriveNumber).DiskSize) & " MB"

            LabelDriveNumber.Text = CStr(GlobalSelectedDriveNumber)

            ' The label shows "No" when bVolumeAccess is true and "Yes" when it is false.
            If gDriveInformationTable(intDriveNumber).bVolumeAccess Then
                labGesperrt.Text = gLocalize.GetString("No")
            Else
                labGesperrt.Text = gLocalize.GetString("Yes")
            End If

            LabelPartitionen.Text = CStr(gDriveInformationTable(intDriveNumber).PartitionCnt)
            LabelProductID.Text = gDriveInformationTable(intDriveNumber).strProductID
            LabelProductRevision.Text = gDriveInformationTable(intDriveNumber).strProductRev
            LabelSerialNumber.Text = gDriveInformationTable(intDriveNumber).strSerialNumber

            ' A MediaType other than the three listed constants leaves labTyp unchanged.
            Select Case gDriveInformationTable(intDriveNumber).MediaType
                Case DRIVE_FIXED
                    labTyp.Text = gLocalize.GetString("HardDisk")

                Case DRIVE_REMOVABLE
                    labTyp.Text = gLocalize.GetString("RemoveableDevice")

                Case DRIVE_UNKNOWN
                    labTyp.Text = gLocalize.GetString("UnkownDevice")

            End Select

            LabelVendorID.Text = gDriveInformationTable(intDriveNumber).strVendorID

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Keeps CFCard elements with a non-empty ManufacturerID, sorts them by numeric SizeMB, and
    ''' then re-sorts them by upper-cased ManufacturerID. Because LINQ ordering is stable, size
    ''' order survives within one manufacturer. For example, A(2048,"X"), B(512,"x") and C(1024,"Y")
    ''' list as B, A, C. A card without a SizeMB, Name or ManufacturerID element makes the
    ''' enumeration throw, which leaves the names added before it in the box.
    ''' </summary>
    Private Sub FillUpManualGeometrieComboBox()

        Try
            Dim dcCFCards As System.Xml.Linq.XDocument = System.Xml.Linq.XDocument.Load(My.Application.Info.DirectoryPath & "\cfcards.config")

            Dim query = From sCFCard In dcCFCards.Descendants("CFCard") _
                        Order By CInt(sCFCard.Element("SizeMB")) Ascending _
                        Where (sCFCard.Element("ManufacturerID").Value <> "") _
                        Select CFCard = New With {.ManufacturerID = sCFCard.Element("ManufacturerID").Value.ToUpper, .Name = sCFCard.Element("Name").Value, .SizeMB = sCFCard.Element("SizeMB").Value} _
                        Order By CFCard.ManufacturerID Ascending

            For Each sItem In query
                ' Duplicate names are added once, so SetGeometry later uses the first matching
                ' card in document order.
                If Not ComboBoxManualGeometrie.Items.Contains(sItem.Name) Then
                    ComboBoxManualGeometrie.Items.Add(sItem.Name)
                End If
            Next

            ' When no card qualifies, this throws ArgumentOutOfRangeException. The message box
            ' shows it, and the form still loads.
            ComboBoxManualGeometrie.SelectedIndex = 0

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub cmdOK_ContextClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' If SaveSettings throws, the error is shown and cleared, and the form stays open.
        On Error GoTo L0

        ' A result of 1 leaves the form open with nothing saved, because CheckSettings has already
        ' told the user which box is wrong.
        If CheckSettings() = 0 Then

            SaveSettings()
            Me.Close()
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, gLocalize.GetString("AppName"))
        Err.Clear()

    End Sub
    Private Sub cmdUsePresets_ClickEvent1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Looks up the card whose Name equals the combo box text and copies its three values as text
    ''' into the manual boxes. Nothing is validated here, so the numbers are checked only when OK
    ''' runs CheckSettings.
    ''' </summary>
    Private Sub SetGeometry()

        Try

            Dim dcCFCards As System.Xml.Linq.XDocument = System.Xml.Linq.XDocument.Load(My.Application.Info.DirectoryPath & "\cfcards.config")

            Dim query = From CFCard In dcCFCards.Descendants("CFCard") _
                        Where CFCard.Element("Name").Value = ComboBoxManualGeometrie.Text _
                        Select New With {.ManufacturerID = CFCard.Element("ManufacturerID").Value, .TracksPerCylinder = CFCard.Element("TracksPerCylinder").Value, .SectorsPerTracks = CFCard.Element("SectorsPerTracks").Value, .BytesPerSector = CFCard.Element("BytesPerSector").Value}

            ' With no match, the localized message is shown by the catch below, and the text boxes
            ' keep their values.
            If query.Count = 0 Then
                Throw New ArgumentException(gLocalize.GetString("NoMatchingGeometryFound"))
            End If

            ' Each query(0) enumerates the query again over the loaded document and takes its
            ' first element.
            TextboxBytesPerSector.Text = query(0).BytesPerSector
            TextboxSectorsPerTrack.Text = query(0).SectorsPerTracks
            TextboxTracksPerCylinder.Text = query(0).TracksPerCylinder

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' When the selection moves, both radio handlers fire and set the same panel states, so the
    ''' result does not depend on which runs first.
    ''' </summary>
    Private Sub RadioButtonAutomaticDiskGeometry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonAutomaticDiskGeometry.CheckedChanged

        If RadioButtonAutomaticDiskGeometry.Checked Then
            Me.PanelManualDiskGeometry.Enabled = False
            Me.PanelAutomaticDiskGeometry.Enabled = True
        Else
            Me.PanelManualDiskGeometry.Enabled = True
            Me.PanelAutomaticDiskGeometry.Enabled = False
        End If

    End Sub

    Private Sub RadioButtonManualDiskGeometry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonManualDiskGeometry.CheckedChanged

        If RadioButtonManualDiskGeometry.Checked Then
            Me.PanelManualDiskGeometry.Enabled = True
            Me.PanelAutomaticDiskGeometry.Enabled = False
        Else
            Me.PanelManualDiskGeometry.Enabled = False
            Me.PanelAutomaticDiskGeometry.Enabled = True
        End If

    End Sub

    Private Sub ButtonSetGeometry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetGeometry.Click
        SetGeometry()

    End Sub

    ''' <summary>
    ''' F1 opens the help file that the HelpProvider names: Mono's HelpProvider opens none.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.F1 Then
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
            ' Returning True marks F1 as handled. Every other key goes on to the base class's
            ' processing.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
