Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class WinFormStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SelneDor.WinFormStrings", GetType(WinFormStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property AccessDenied() As String
            Get
                Return ResourceManager.GetString("AccessDenied", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateBIOSCF() As String
            Get
                Return ResourceManager.GetString("ActionCreateBIOSCF", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateBIOSCFDescr() As String
            Get
                Return ResourceManager.GetString("ActionCreateBIOSCFDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateBIOSCFOSText() As String
            Get
                Return ResourceManager.GetString("ActionCreateBIOSCFOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateBIOSUpdate() As String
            Get
                Return ResourceManager.GetString("ActionCreateBIOSUpdate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateBIOSUpdateDescr() As String
            Get
                Return ResourceManager.GetString("ActionCreateBIOSUpdateDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateBIOSUpdateOSText() As String
            Get
                Return ResourceManager.GetString("ActionCreateBIOSUpdateOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateMSDOSCF() As String
            Get
                Return ResourceManager.GetString("ActionCreateMSDOSCF", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateMSDOSCFDescr() As String
            Get
                Return ResourceManager.GetString("ActionCreateMSDOSCFDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateMSDOSCFOSText() As String
            Get
                Return ResourceManager.GetString("ActionCreateMSDOSCFOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateMSDOSStick() As String
            Get
                Return ResourceManager.GetString("ActionCreateMSDOSStick", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateMSDOSStickDescr() As String
            Get
                Return ResourceManager.GetString("ActionCreateMSDOSStickDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionCreateMSDOSStickOSText() As String
            Get
                Return ResourceManager.GetString("ActionCreateMSDOSStickOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionError() As String
            Get
                Return ResourceManager.GetString("ActionError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionFormatDevice() As String
            Get
                Return ResourceManager.GetString("ActionFormatDevice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionFormatDeviceDescr() As String
            Get
                Return ResourceManager.GetString("ActionFormatDeviceDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaCE() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaCE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaCEDescr() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaCEDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaCEOSText() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaCEOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaXPE() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaXPE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaXPEDescr() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaXPEDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaXPEOSText() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaXPEOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaXPESec() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaXPESec", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaXPESecDescr() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaXPESecDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallIxneZaXPESecOSText() As String
            Get
                Return ResourceManager.GetString("ActionInstallIxneZaXPESecOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallStandardWindowsCE() As String
            Get
                Return ResourceManager.GetString("ActionInstallStandardWindowsCE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallStandardWindowsCEDescr() As String
            Get
                Return ResourceManager.GetString("ActionInstallStandardWindowsCEDescr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallStandardWindowsCEOSText() As String
            Get
                Return ResourceManager.GetString("ActionInstallStandardWindowsCEOSText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallWES7() As String
            Get
                Return ResourceManager.GetString("ActionInstallWES7", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallWES7Descr() As String
            Get
                Return ResourceManager.GetString("ActionInstallWES7Descr", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActionInstallWES7Text() As String
            Get
                Return ResourceManager.GetString("ActionInstallWES7Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AnyFAT() As String
            Get
                Return ResourceManager.GetString("AnyFAT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AppDataDoesNotFit() As String
            Get
                Return ResourceManager.GetString("AppDataDoesNotFit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BootsectorNotFound() As String
            Get
                Return ResourceManager.GetString("BootsectorNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotAddBootloader() As String
            Get
                Return ResourceManager.GetString("CanNotAddBootloader", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCloseDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotCloseDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCompressNKBIN() As String
            Get
                Return ResourceManager.GetString("CanNotCompressNKBIN", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCompressOS() As String
            Get
                Return ResourceManager.GetString("CanNotCompressOS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotConfigureActions() As String
            Get
                Return ResourceManager.GetString("CanNotConfigureActions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotConfigureTheOS() As String
            Get
                Return ResourceManager.GetString("CanNotConfigureTheOS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyApplicationData() As String
            Get
                Return ResourceManager.GetString("CanNotCopyApplicationData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyBIOSUpdateToDisk() As String
            Get
                Return ResourceManager.GetString("CanNotCopyBIOSUpdateToDisk", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyDevice() As String
            Get
                Return ResourceManager.GetString("CanNotCopyDevice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotCopyDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyFile() As String
            Get
                Return ResourceManager.GetString("CanNotCopyFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyFilesToDisk() As String
            Get
                Return ResourceManager.GetString("CanNotCopyFilesToDisk", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyFilesToDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotCopyFilesToDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyMKEYCOD() As String
            Get
                Return ResourceManager.GetString("CanNotCopyMKEYCOD", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopyOS() As String
            Get
                Return ResourceManager.GetString("CanNotCopyOS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopySETTINGSREG() As String
            Get
                Return ResourceManager.GetString("CanNotCopySETTINGSREG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCopySTARTDAT() As String
            Get
                Return ResourceManager.GetString("CanNotCopySTARTDAT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCreateDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotCreateDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotCreateImageID() As String
            Get
                Return ResourceManager.GetString("CanNotCreateImageID", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CannotCreateNewFolder() As String
            Get
                Return ResourceManager.GetString("CannotCreateNewFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotDeleteFile() As String
            Get
                Return ResourceManager.GetString("CanNotDeleteFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotDeleteFolder() As String
            Get
                Return ResourceManager.GetString("CanNotDeleteFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CannotExtractDiskImage() As String
            Get
                Return ResourceManager.GetString("CannotExtractDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotExtractZIPArchive() As String
            Get
                Return ResourceManager.GetString("CanNotExtractZIPArchive", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotFindBIOSUpdate() As String
            Get
                Return ResourceManager.GetString("CanNotFindBIOSUpdate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotFindOpenedFile() As String
            Get
                Return ResourceManager.GetString("CanNotFindOpenedFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotFindSETTINGSREG() As String
            Get
                Return ResourceManager.GetString("CanNotFindSETTINGSREG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotFindSTARTDAT() As String
            Get
                Return ResourceManager.GetString("CanNotFindSTARTDAT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotFlushDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotFlushDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetAction() As String
            Get
                Return ResourceManager.GetString("CanNotGetAction", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetContainingOS() As String
            Get
                Return ResourceManager.GetString("CanNotGetContainingOS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetDiskInfo() As String
            Get
                Return ResourceManager.GetString("CanNotGetDiskInfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetDiskSize() As String
            Get
                Return ResourceManager.GetString("CanNotGetDiskSize", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetFAT16Bootloader() As String
            Get
                Return ResourceManager.GetString("CanNotGetFAT16Bootloader", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetFAT16Bootsector() As String
            Get
                Return ResourceManager.GetString("CanNotGetFAT16Bootsector", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetFAT32Bootloader() As String
            Get
                Return ResourceManager.GetString("CanNotGetFAT32Bootloader", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetFAT32Bootsector() As String
            Get
                Return ResourceManager.GetString("CanNotGetFAT32Bootsector", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetFAT32ExtendedBootsectorInfo() As String
            Get
                Return ResourceManager.GetString("CanNotGetFAT32ExtendedBootsectorInfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetFixedBootsectorType() As String
            Get
                Return ResourceManager.GetString("CanNotGetFixedBootsectorType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetLBAProperty() As String
            Get
                Return ResourceManager.GetString("CanNotGetLBAProperty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetMasterBootRecord() As String
            Get
                Return ResourceManager.GetString("CanNotGetMasterBootRecord", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetOperatingSystem() As String
            Get
                Return ResourceManager.GetString("CanNotGetOperatingSystem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetPartitionInfo() As String
            Get
                Return ResourceManager.GetString("CanNotGetPartitionInfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetUsedSpace() As String
            Get
                Return ResourceManager.GetString("CanNotGetUsedSpace", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotGetVolumeInfo() As String
            Get
                Return ResourceManager.GetString("CanNotGetVolumeInfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotInitBrDiskImageDll() As String
            Get
                Return ResourceManager.GetString("CanNotInitBrDiskImageDll", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotLoadMasterBootRecordFile() As String
            Get
                Return ResourceManager.GetString("CanNotLoadMasterBootRecordFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotOpenDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotOpenDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotPathMSDOSFiles() As String
            Get
                Return ResourceManager.GetString("CanNotPathMSDOSFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotReadSetupInformation() As String
            Get
                Return ResourceManager.GetString("CanNotReadSetupInformation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotRestoreDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotRestoreDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotSaveDiskImage() As String
            Get
                Return ResourceManager.GetString("CanNotSaveDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotSetFileAttributes() As String
            Get
                Return ResourceManager.GetString("CanNotSetFileAttributes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotSetTheVolumeDir() As String
            Get
                Return ResourceManager.GetString("CanNotSetTheVolumeDir", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotWriteFile() As String
            Get
                Return ResourceManager.GetString("CanNotWriteFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotWriteToOSFolderAndPatchTheMSDOSFiles1() As String
            Get
                Return ResourceManager.GetString("CanNotWriteToOSFolderAndPatchTheMSDOSFiles1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CanNotWriteToOSFolderAndPatchTheMSDOSFiles2() As String
            Get
                Return ResourceManager.GetString("CanNotWriteToOSFolderAndPatchTheMSDOSFiles2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CFToBig() As String
            Get
                Return ResourceManager.GetString("CFToBig", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnAttributes() As String
            Get
                Return ResourceManager.GetString("ColumnAttributes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnFileTime() As String
            Get
                Return ResourceManager.GetString("ColumnFileTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnName() As String
            Get
                Return ResourceManager.GetString("ColumnName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnSize() As String
            Get
                Return ResourceManager.GetString("ColumnSize", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompactFlash() As String
            Get
                Return ResourceManager.GetString("CompactFlash", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompressionWarning() As String
            Get
                Return ResourceManager.GetString("CompressionWarning", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopiedSuccessFully() As String
            Get
                Return ResourceManager.GetString("CopiedSuccessFully", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyApplicationData() As String
            Get
                Return ResourceManager.GetString("CopyApplicationData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyBootloaderBootsector() As String
            Get
                Return ResourceManager.GetString("CopyBootloaderBootsector", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyError() As String
            Get
                Return ResourceManager.GetString("CopyError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyFilesToHardDisk() As String
            Get
                Return ResourceManager.GetString("CopyFilesToHardDisk", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyFilesToHardDiskCaption() As String
            Get
                Return ResourceManager.GetString("CopyFilesToHardDiskCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyFilesToHardDiskTitle() As String
            Get
                Return ResourceManager.GetString("CopyFilesToHardDiskTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyFilesToVolume() As String
            Get
                Return ResourceManager.GetString("CopyFilesToVolume", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyFilesToVolumeCaption() As String
            Get
                Return ResourceManager.GetString("CopyFilesToVolumeCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyFilesToVolumeTitle() As String
            Get
                Return ResourceManager.GetString("CopyFilesToVolumeTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyOperatingSystem() As String
            Get
                Return ResourceManager.GetString("CopyOperatingSystem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CreateImageCaption() As String
            Get
                Return ResourceManager.GetString("CreateImageCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CreateImageTitle() As String
            Get
                Return ResourceManager.GetString("CreateImageTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CreateTempImage() As String
            Get
                Return ResourceManager.GetString("CreateTempImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CreatingImage() As String
            Get
                Return ResourceManager.GetString("CreatingImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DateienInOrdner() As String
            Get
                Return ResourceManager.GetString("DateienInOrdner", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DateModified() As String
            Get
                Return ResourceManager.GetString("DateModified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefaultNewFolderName() As String
            Get
                Return ResourceManager.GetString("DefaultNewFolderName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefaultsSetSuccess() As String
            Get
                Return ResourceManager.GetString("DefaultsSetSuccess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefineVolumeName() As String
            Get
                Return ResourceManager.GetString("DefineVolumeName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteFile_1() As String
            Get
                Return ResourceManager.GetString("DeleteFile_1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteFile_2() As String
            Get
                Return ResourceManager.GetString("DeleteFile_2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteFiles() As String
            Get
                Return ResourceManager.GetString("DeleteFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteFolder1() As String
            Get
                Return ResourceManager.GetString("DeleteFolder1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteFolder2() As String
            Get
                Return ResourceManager.GetString("DeleteFolder2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Desktop() As String
            Get
                Return ResourceManager.GetString("Desktop", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Device() As String
            Get
                Return ResourceManager.GetString("Device", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeviceContainsNotSupportedPartitions() As String
            Get
                Return ResourceManager.GetString("DeviceContainsNotSupportedPartitions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeviceLocked() As String
            Get
                Return ResourceManager.GetString("DeviceLocked", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeviceNotEmpty3() As String
            Get
                Return ResourceManager.GetString("DeviceNotEmpty3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeviceNotSupported() As String
            Get
                Return ResourceManager.GetString("DeviceNotSupported", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeviceToSmall_1() As String
            Get
                Return ResourceManager.GetString("DeviceToSmall_1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeviceToSmall_2() As String
            Get
                Return ResourceManager.GetString("DeviceToSmall_2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeviceToSmallForSelectedOS() As String
            Get
                Return ResourceManager.GetString("DeviceToSmallForSelectedOS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DirectoryMissing() As String
            Get
                Return ResourceManager.GetString("DirectoryMissing", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DiskImageCopySuccess() As String
            Get
                Return ResourceManager.GetString("DiskImageCopySuccess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DiskImageNotFound1() As String
            Get
                Return ResourceManager.GetString("DiskImageNotFound1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DiskImageNotFound2() As String
            Get
                Return ResourceManager.GetString("DiskImageNotFound2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DiskImageNotSaved() As String
            Get
                Return ResourceManager.GetString("DiskImageNotSaved", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DiskImageNotSupported() As String
            Get
                Return ResourceManager.GetString("DiskImageNotSupported", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DiskImageSavesSuccessFully() As String
            Get
                Return ResourceManager.GetString("DiskImageSavesSuccessFully", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EnterNewFolderName() As String
            Get
                Return ResourceManager.GetString("EnterNewFolderName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExtractImageFileCaption() As String
            Get
                Return ResourceManager.GetString("ExtractImageFileCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExtractImageProgress() As String
            Get
                Return ResourceManager.GetString("ExtractImageProgress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExtractImageTitle() As String
            Get
                Return ResourceManager.GetString("ExtractImageTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExtractOS() As String
            Get
                Return ResourceManager.GetString("ExtractOS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FAT12() As String
            Get
                Return ResourceManager.GetString("FAT12", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FAT16() As String
            Get
                Return ResourceManager.GetString("FAT16", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FAT16Win95LBA() As String
            Get
                Return ResourceManager.GetString("FAT16Win95LBA", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FAT32() As String
            Get
                Return ResourceManager.GetString("FAT32", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileExistOverwrite() As String
            Get
                Return ResourceManager.GetString("FileExistOverwrite", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileExistOverwrite1() As String
            Get
                Return ResourceManager.GetString("FileExistOverwrite1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FilesCopiedSuccessfullyToDisk() As String
            Get
                Return ResourceManager.GetString("FilesCopiedSuccessfullyToDisk", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileSize() As String
            Get
                Return ResourceManager.GetString("FileSize", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileStillOpen() As String
            Get
                Return ResourceManager.GetString("FileStillOpen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FilterAllFiles() As String
            Get
                Return ResourceManager.GetString("FilterAllFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FolderNotEmpty1() As String
            Get
                Return ResourceManager.GetString("FolderNotEmpty1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FolderNotEmpty2() As String
            Get
                Return ResourceManager.GetString("FolderNotEmpty2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FolderNotEmpty3() As String
            Get
                Return ResourceManager.GetString("FolderNotEmpty3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FormatingTheDisk() As String
            Get
                Return ResourceManager.GetString("FormatingTheDisk", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property HardDisk() As String
            Get
                Return ResourceManager.GetString("HardDisk", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property IgnoreHiddenPartition() As String
            Get
                Return ResourceManager.GetString("IgnoreHiddenPartition", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ImageCreatedSuccessfully() As String
            Get
                Return ResourceManager.GetString("ImageCreatedSuccessfully", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ImageFileType() As String
            Get
                Return ResourceManager.GetString("ImageFileType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ImageNotCreated() As String
            Get
                Return ResourceManager.GetString("ImageNotCreated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ImageWarning() As String
            Get
                Return ResourceManager.GetString("ImageWarning", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InstallBIOSUpdate() As String
            Get
                Return ResourceManager.GetString("InstallBIOSUpdate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InstallOSCaption() As String
            Get
                Return ResourceManager.GetString("InstallOSCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InstallOSFinished() As String
            Get
                Return ResourceManager.GetString("InstallOSFinished", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InstallOSTitle() As String
            Get
                Return ResourceManager.GetString("InstallOSTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ItemNotEmpty3() As String
            Get
                Return ResourceManager.GetString("ItemNotEmpty3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LinuxExt2() As String
            Get
                Return ResourceManager.GetString("LinuxExt2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LinuxSwap() As String
            Get
                Return ResourceManager.GetString("LinuxSwap", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MaximumAmountOfPartitions() As String
            Get
                Return ResourceManager.GetString("MaximumAmountOfPartitions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MemoryStick() As String
            Get
                Return ResourceManager.GetString("MemoryStick", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MethodCompactFlashSize() As String
            Get
                Return ResourceManager.GetString("MethodCompactFlashSize", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MethodDatabase() As String
            Get
                Return ResourceManager.GetString("MethodDatabase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MethodUnkown() As String
            Get
                Return ResourceManager.GetString("MethodUnkown", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MinimumPartitionsCount() As String
            Get
                Return ResourceManager.GetString("MinimumPartitionsCount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MinimumPartitionsCount1() As String
            Get
                Return ResourceManager.GetString("MinimumPartitionsCount1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MissingFileInFolder() As String
            Get
                Return ResourceManager.GetString("MissingFileInFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MissingFileInZIP() As String
            Get
                Return ResourceManager.GetString("MissingFileInZIP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MissingHelpFile() As String
            Get
                Return ResourceManager.GetString("MissingHelpFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MissingHelpFile1() As String
            Get
                Return ResourceManager.GetString("MissingHelpFile1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MissingOSFiles() As String
            Get
                Return ResourceManager.GetString("MissingOSFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NameOfImageFile() As String
            Get
                Return ResourceManager.GetString("NameOfImageFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NeedHiddenPartition() As String
            Get
                Return ResourceManager.GetString("NeedHiddenPartition", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoDriveSelected() As String
            Get
                Return ResourceManager.GetString("NoDriveSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoMatchingGeometryFound() As String
            Get
                Return ResourceManager.GetString("NoMatchingGeometryFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoName() As String
            Get
                Return ResourceManager.GetString("NoName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoNameForPartition() As String
            Get
                Return ResourceManager.GetString("NoNameForPartition", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoOSDefined() As String
            Get
                Return ResourceManager.GetString("NoOSDefined", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoPartitionSelected() As String
            Get
                Return ResourceManager.GetString("NoPartitionSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoSupportForHiddenPartition() As String
            Get
                Return ResourceManager.GetString("NoSupportForHiddenPartition", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotAnAdmin() As String
            Get
                Return ResourceManager.GetString("NotAnAdmin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotEnoughDiskSpace() As String
            Get
                Return ResourceManager.GetString("NotEnoughDiskSpace", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotEnoughFreeSpace() As String
            Get
                Return ResourceManager.GetString("NotEnoughFreeSpace", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotEnoughFreeSpaceOnPartOne() As String
            Get
                Return ResourceManager.GetString("NotEnoughFreeSpaceOnPartOne", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotEnoughStorageSpace() As String
            Get
                Return ResourceManager.GetString("NotEnoughStorageSpace", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NothingSelected() As String
            Get
                Return ResourceManager.GetString("NothingSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotMounted() As String
            Get
                Return ResourceManager.GetString("NotMounted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NTFS() As String
            Get
                Return ResourceManager.GetString("NTFS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NumericValueBytesPerSector() As String
            Get
                Return ResourceManager.GetString("NumericValueBytesPerSector", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NumericValueSectorsPerTrack() As String
            Get
                Return ResourceManager.GetString("NumericValueSectorsPerTrack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NumericValueTracksPerCylinder() As String
            Get
                Return ResourceManager.GetString("NumericValueTracksPerCylinder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OSFilesNotFound() As String
            Get
                Return ResourceManager.GetString("OSFilesNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OSSuccessFullyInstalled() As String
            Get
                Return ResourceManager.GetString("OSSuccessFullyInstalled", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PartitionNameNotValid() As String
            Get
                Return ResourceManager.GetString("PartitionNameNotValid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PartitionNotSupported() As String
            Get
                Return ResourceManager.GetString("PartitionNotSupported", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PartitionToBig() As String
            Get
                Return ResourceManager.GetString("PartitionToBig", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PartitionToBigForFreeSpace() As String
            Get
                Return ResourceManager.GetString("PartitionToBigForFreeSpace", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PartitionToSmall() As String
            Get
                Return ResourceManager.GetString("PartitionToSmall", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PVITransferImageType() As String
            Get
                Return ResourceManager.GetString("PVITransferImageType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReadingInfoFromDrive() As String
            Get
                Return ResourceManager.GetString("ReadingInfoFromDrive", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RemoveableDevice() As String
            Get
                Return ResourceManager.GetString("RemoveableDevice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReportedByWindows() As String
            Get
                Return ResourceManager.GetString("ReportedByWindows", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ResetConfiguration() As String
            Get
                Return ResourceManager.GetString("ResetConfiguration", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RestoreImageCaption() As String
            Get
                Return ResourceManager.GetString("RestoreImageCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RestoreImageError() As String
            Get
                Return ResourceManager.GetString("RestoreImageError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RestoreImageSuccessFull() As String
            Get
                Return ResourceManager.GetString("RestoreImageSuccessFull", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RestoreImageTitle() As String
            Get
                Return ResourceManager.GetString("RestoreImageTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RestoringTheDiskImage() As String
            Get
                Return ResourceManager.GetString("RestoringTheDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveDiskImage() As String
            Get
                Return ResourceManager.GetString("SaveDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveDiskImageCaption() As String
            Get
                Return ResourceManager.GetString("SaveDiskImageCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectAppDataPath() As String
            Get
                Return ResourceManager.GetString("SelectAppDataPath", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectBIOSZip() As String
            Get
                Return ResourceManager.GetString("SelectBIOSZip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectDestFolder() As String
            Get
                Return ResourceManager.GetString("SelectDestFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectDiskImageFile() As String
            Get
                Return ResourceManager.GetString("SelectDiskImageFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectImageFile() As String
            Get
                Return ResourceManager.GetString("SelectImageFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectOnlyOneFile() As String
            Get
                Return ResourceManager.GetString("SelectOnlyOneFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectOSFolder() As String
            Get
                Return ResourceManager.GetString("SelectOSFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectSETTINGSREG() As String
            Get
                Return ResourceManager.GetString("SelectSETTINGSREG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectSTARTDAT() As String
            Get
                Return ResourceManager.GetString("SelectSTARTDAT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ServiceBlocked() As String
            Get
                Return ResourceManager.GetString("ServiceBlocked", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SetDiskGeometry() As String
            Get
                Return ResourceManager.GetString("SetDiskGeometry", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SETTINGSREGNotFound() As String
            Get
                Return ResourceManager.GetString("SETTINGSREGNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SizeOfPartitionHasToBeAValue() As String
            Get
                Return ResourceManager.GetString("SizeOfPartitionHasToBeAValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property STARTDatNotFound() As String
            Get
                Return ResourceManager.GetString("STARTDatNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StartFile() As String
            Get
                Return ResourceManager.GetString("StartFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnknownVolume() As String
            Get
                Return ResourceManager.GetString("UnknownVolume", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnkownDevice() As String
            Get
                Return ResourceManager.GetString("UnkownDevice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnkownOS() As String
            Get
                Return ResourceManager.GetString("UnkownOS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnnkownFilesystem() As String
            Get
                Return ResourceManager.GetString("UnnkownFilesystem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnsuportedFileSystem() As String
            Get
                Return ResourceManager.GetString("UnsuportedFileSystem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnsuportedFileSystem1() As String
            Get
                Return ResourceManager.GetString("UnsuportedFileSystem1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VolumeNotActivated() As String
            Get
                Return ResourceManager.GetString("VolumeNotActivated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VolumeNotActivatedMsg() As String
            Get
                Return ResourceManager.GetString("VolumeNotActivatedMsg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VolumeNotEmpty3() As String
            Get
                Return ResourceManager.GetString("VolumeNotEmpty3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VolumeToSmall() As String
            Get
                Return ResourceManager.GetString("VolumeToSmall", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Workspace() As String
            Get
                Return ResourceManager.GetString("Workspace", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WrittingTheDiskImage() As String
            Get
                Return ResourceManager.GetString("WrittingTheDiskImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XPEEWFPartitionType() As String
            Get
                Return ResourceManager.GetString("XPEEWFPartitionType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ZIPFilter() As String
            Get
                Return ResourceManager.GetString("ZIPFilter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ZIPTitle() As String
            Get
                Return ResourceManager.GetString("ZIPTitle", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
