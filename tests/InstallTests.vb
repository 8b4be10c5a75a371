Imports System.Windows.Forms

Public Class InstallTests
    Private Shared Function Dump(n As Integer) As String
        Dim sb As New System.Text.StringBuilder()
        DI_OpenDiskImage(n, True, True)
        Dim mt, ld, tpc, spt, bps, pc As Integer, ds As Long
        DI_GetDiskInfo(n, mt, ld, ds, tpc, spt, bps, pc)
        For p = 0 To pc - 1
            Dim t As Integer, ps, vs As Long
            DI_GetPartitionInfo(p, t, ps, vs)
            Dim f As Integer, name As String = "", d, fr As Long
            Dim rc = DI_GetVolumeInfo(p, f, name, d, fr)
            sb.AppendLine("P" & p & " type=" & t & " size=" & ps & " vol=" & rc & " name=" & name & " free=" & fr)
            If rc = 0 Then DumpDir(sb, p, "\")
        Next
        DI_CloseDiskImage()
        Return sb.ToString()
    End Function
    Private Shared Sub DumpDir(sb As System.Text.StringBuilder, v As Integer, dir As String)
        DI_SetCurrentVolumeDir(v, dir)
        Dim name As String = "", a As Integer, entries As New List(Of KeyValuePair(Of String, Integer))
        Dim rc = DI_FindNextVolumeDirEntry(v, True, 128, name, a)
        Do While rc = 0
            entries.Add(New KeyValuePair(Of String, Integer)(name, a))
            rc = DI_FindNextVolumeDirEntry(v, False, 128, name, a)
        Loop
        For Each e In entries
            sb.AppendLine("   " & dir & e.Key & " attr=" & e.Value)
            If (e.Value And 16) <> 0 Then DumpDir(sb, v, dir & e.Key & "\")
        Next
    End Sub

    Private Shared Function Run(form As FormMain, action As EOIActionNumTypes, osPath As String) As List(Of String)
        Dim node = form.TreeView.Nodes(0).Nodes(0)
        CallPrivate(form, "TreeView_NodeClick", form.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
        form.ComboBoxActions.Text = gEOIActions(action).Name
        form.ComboBoxOperatingSystemFiles.Text = osPath
        Return AnswerMessageBoxes(Sub() form.EOI_InstallOperatingSystem())
    End Function

    Private Shared Function Head(n As Integer, v As Integer, path As String) As String
        Dim tmp = System.IO.Path.GetTempFileName()
        DI_OpenDiskImage(n, True, True)
        Dim rc = DI_CopyFileFromVolume(v, tmp, path, True)
        DI_CloseDiskImage()
        If rc <> 0 Then Return "<rc " & rc & ">"
        File.SetAttributes(tmp, FileAttributes.Normal)
        Dim b = File.ReadAllBytes(tmp)
        File.Delete(tmp)
        Return b.Length & " bytes: " & System.Text.Encoding.ASCII.GetString(b, 0, Math.Min(b.Length, 400)).Replace(vbCr, "").Replace(vbLf, " | ")
    End Function

    <Fact>
    Public Sub Scratch2()
        Using drives As New TempDrives()
            Dim f = drives.AddDrive(0, 64L << 20)
            Dim rnd As New Random(1), buf(64 * 1024 * 1024 - 1) As Byte
            rnd.NextBytes(buf)
            File.WriteAllBytes(f, buf)
            drives.FormatDrive(0, 64L << 20)
            DI_OpenDiskImage(0, True, True)
            Console.WriteLine(DI_CopyFilesToDiskImage("0:\UTIL\*//tmp/inst/os/dos/UTIL\*", False, False))
            DI_CloseDiskImage()
            Console.WriteLine(Dump(0))
            File.Copy(f, "/tmp/inst/dirbug.img", True)
        End Using
    End Sub
    <Fact>
    Public Sub Scratch()
        Dim prevExt = SelneDor.My.MySettings.Default.ShowExtendedAction
        SelneDor.My.MySettings.Default.ShowExtendedAction = True
        Using drives As New TempDrives()
            drives.AddDrive(0, 64L << 20)
            Dim root = "/tmp/inst/os/"
            Using form = StartMainForm()
                RunWorker(form, "BackgroundWorkerRefreshDriveList")
                Console.WriteLine("compress box: " & form.CheckBoxCompressImage.Checked)
                Console.WriteLine("A msgs: " & String.Join(" || ", Run(form, EOIActionNumTypes.eEOIActionInstallBrWindowsCE, root & "ce2")))
                Console.WriteLine(Dump(0))
                Console.WriteLine("NK " & Head(0, 0, "\NK.BIN").Substring(0, 20))
                Console.WriteLine("SD " & Head(0, 0, "\START.DAT"))
                ' B advanced
                drives.FormatDrive(0, 24L << 20, 40L << 20)
                RunWorker(form, "BackgroundWorkerRefreshDriveList")
                form.ToolStripButtonAdvancedOSConfig.Checked = True
                form.RadioButtonUseAUserDefinedSTARTDAT.Checked = True
                form.TextBoxStartDatPath.Text = "/tmp/inst/START.DAT"
                form.CheckBoxSETTINGSREG.Checked = True
                form.TextBoxSETTINGSREG.Text = "/tmp/inst/SETTINGS.REG"
                AnswerMessageBoxes(Sub() form.CheckBoxCompressImage.Checked = False)
                form.CheckBoxIdentificationFile.Checked = True
                form.TextBoxUserSpecificIDText.Text = "Line ID 42"
                Console.WriteLine("B msgs: " & String.Join(" || ", Run(form, EOIActionNumTypes.eEOIActionInstallStandardWindowsCE, "/tmp/inst/ce2_sub.zip")))
                Console.WriteLine(Dump(0))
                Console.WriteLine("NK " & Head(0, 0, "\NK.BIN").Substring(0, 20))
                Console.WriteLine("SD " & Head(0, 0, "\START.DAT"))
                Console.WriteLine("SR " & Head(0, 0, "\SETTINGS.REG"))
                Console.WriteLine("ID " & Head(0, 0, "\IMAGEID.TXT"))
                form.RadioButtonDoNotUSESTARTDAT.Checked = True
                form.CheckBoxSETTINGSREG.Checked = False
                form.CheckBoxIdentificationFile.Checked = False
                form.CheckBoxCompressImage.Checked = True
                Console.WriteLine("C msgs: " & String.Join(" || ", Run(form, EOIActionNumTypes.eEOIActionInstallStandardWindowsCE, root & "ce2")))
                Console.WriteLine(Dump(0))
                form.ToolStripButtonAdvancedOSConfig.Checked = False
                form.TextBoxBIOSFiles.Text = "/tmp/inst/bios.zip"
                Console.WriteLine("D msgs: " & String.Join(" || ", Run(form, EOIActionNumTypes.eEOIActionCreateBIOSCF, "/tmp/inst/dos_sub.zip")))
                Console.WriteLine(Dump(0))
            End Using
        End Using
        SelneDor.My.MySettings.Default.ShowExtendedAction = prevExt
    End Sub
End Class
