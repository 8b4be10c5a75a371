''' <summary>
''' Gathers module-wide helpers: byte counts are turned into megabyte text, single bits are tested,
''' and a logical-drive bitmask becomes a string of drive letters. Most of the remaining functions
''' scan gApplicationDefinedOSConfig for the entry whose Name equals a given OS string and return
''' one setting from it. They differ on failure. Some clear the error and return False, -1 or an
''' empty string. Others throw an ApplicationException carrying a localized gLocalize message, or an
''' ArgumentException. Win32 shell declarations, a layout structure and message constants for folder
''' browsing sit at the end.
''' </summary>
Module ModuleGlobalFunctions

    Public Declare Function RefreshVolume Lib "GarriRa.dll" (ByVal DriveLetter As String) As Integer

    Public Function FileSizeBytes2FileSizeMBytes(ByRef fileSize As Long) As String
        ' Divides by 1024 twice and rounds to one decimal place, so 1,572,864 bytes gives "1.5".
        ' Math.Round rounds midpoints to even, and CStr uses the current culture's decimal
        ' separator.
        FileSizeBytes2FileSizeMBytes = CStr(Math.Round(fileSize / 1024 / 1024, 1))
    End Function

    ''' <summary>
    ''' Bit 0 is the least significant bit. For Value 5 (binary 101), Position 2 gives 5 And 4 = 4,
    ''' which converts to True, and Position 1 gives 0, which converts to False.
    ''' </summary>
    Public Function BitL(ByVal Value As Integer, ByVal Position As Byte) As Boolean
        Select Case Position
            Case 0 To 30
                BitL = Value And 2 ^ Position
            Case 31
                ' Bit 31 is the sign bit of a 32-bit Integer, so testing for a negative value is
                ' the same as testing that bit.
                BitL = Value < 0
            Case Else
                ' Positions above 31 raise runtime error 6 (Overflow) instead of returning a
                ' value.
                Err.Raise(6)
        End Select
    End Function

    ''' <summary>
    ''' Bit 0 maps to "A", bit 1 to "B", and so on. A mask of 13 (binary 1101) yields "ACD", and a
    ''' mask of 0 yields an empty string.
    ''' </summary>
    Public Function LogicalDriveNumber2String(ByRef lngLogicalDrives As Integer) As String
        Dim i As Integer
        Dim l_strReturn As String = ""

        For i = 0 To 26 Step 1
            If (BitL(lngLogicalDrives, CByte(i))) Then
                l_strReturn = l_strReturn & Chr(Asc("A") + i)
            End If
        Next
        LogicalDriveNumber2String = l_strReturn
    End Function

    Private Function GetAddressofFunction(ByRef add As Integer) As Integer
        GetAddressofFunction = add
    End Function

    ''' <summary>
    ''' Maps only 3 and 5 to OS name constants. Any other number gives an empty string.
    ''' </summary>
    Public Function ConvertBootLoaderNumber2OSTypeString(ByRef Number As Integer) As String
        On Error GoTo L0
        Dim OSString As String
        Select Case Number
            Case 3 : OSString = OS_WINDOWS_CE41
            Case 5 : OSString = OS_WINDOWS_CE42
            Case Else : OSString = ""
        End Select
' Reached both after a runtime error and by normal fall-through, so every path clears Err and
' returns OSString.
L0:
        Err.Clear()
        Return OSString
    End Function

    ''' <summary>
    ''' Searches in array order, so with duplicate names the first matching entry wins. No match, or
    ''' a runtime error during the scan, gives False.
    ''' </summary>
    Public Function GetWindowsCEConfigTabSupport(ByVal OSString As String) As Boolean
        On Error GoTo L0
        For i As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
            If (gApplicationDefinedOSConfig(i).Name = OSString) Then
                Return (gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab)
            End If
        Next
L0:
        Err.Clear()
        Return False
    End Function

    ''' <summary>
    ''' Follows the same first-match search as the Windows CE tab lookup. A missing name or an error
    ''' gives False, so it cannot be told apart from an entry that sets CompressionSupport to False.
    ''' </summary>
    Public Function GetBinCompressSupport(ByRef OSString As String) As Boolean
        On Error GoTo L0
        For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
            If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                Return (gApplicationDefinedOSConfig(I).CompressionSupport)
            End If
        Next I
L0:
        Err.Clear()
        Return False
    End Function

    ''' <summary>
    ''' The ANSI entry point writes its result into lpResult, so the caller must pass a string
    ''' already sized to hold it.
    ''' </summary>
    Private Declare Function FindExecutable Lib "shell32.dll" Alias "FindExecutableA" _
            (ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As String) As Integer

    ''' <summary>
    ''' The Throw after the loop is caught by this method's own Catch and rethrown. Callers
    ''' therefore see an ApplicationException with the same localized text whether the name was
    ''' missing or the scan failed, and the first exception is not attached.
    ''' </summary>
    Public Function GetFixedBootSectorType(ByVal OS As String) As Integer
        Try
            For x As Integer = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(x).Name = OS) Then
                    Return gApplicationDefinedOSConfig(x).FixedBootSectorType
                End If
            Next
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFixedBootsectorType"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFixedBootsectorType"))
        End Try
    End Function

    ''' <summary>
    ''' Returns -1 for an unknown name or a scan error, so callers must treat -1 as "not found"
    ''' rather than as a type.
    ''' </summary>
    Public Function GetBootsectorType(ByRef OSString As String) As Integer
        On Error GoTo L0
        For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
            If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                Return gApplicationDefinedOSConfig(I).BootsectorType
            End If
        Next I
L0:
        Err.Clear()
        Return -1
    End Function

    ''' <summary>
    ''' Has no error handling. An unknown name throws ArgumentException, and errors raised while
    ''' scanning reach the caller unchanged.
    ''' </summary>
    Public Function GetCalculateMinPart1Size(ByRef OSString As String) As Boolean
        For I As Integer = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
            If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                Return gApplicationDefinedOSConfig(I).CalculateMinPart1Size
            End If
        Next I
        Throw New System.ArgumentException
    End Function

    ''' <summary>
    ''' Either returns the matching entry's FAT32 bootloader or throws ApplicationException. The
    ''' same pattern is used by the FAT16 and boot sector getters below.
    ''' </summary>
    Public Function GetBootloaderFAT32(ByRef OSString As String) As String
        Try
            GetBootloaderFAT32 = ""
            For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                    Return gApplicationDefinedOSConfig(I).Bootloader.FAT32
                End If
            Next I
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT32Bootloader"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT32Bootloader"))
        End Try
    End Function

    Public Function GetBootloaderFAT16(ByRef OSString As String) As String
        Try
            GetBootloaderFAT16 = ""
            For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                    Return gApplicationDefinedOSConfig(I).Bootloader.FAT16
                End If
            Next I
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT16Bootloader"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT16Bootloader"))
        End Try
    End Function

    Public Function GetExtBootsektorFAT32(ByRef OSString As String) As String
        Try
            GetExtBootsektorFAT32 = ""
            For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                    Return gApplicationDefinedOSConfig(I).BootsectorFileName.FAT32ExtSector
                End If
            Next I
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT32ExtendedBootsectorInfo"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT32ExtendedBootsectorInfo"))
        End Try
    End Function

    Public Function GetBootsektorFAT32(ByRef OSString As String) As String
        Try
            GetBootsektorFAT32 = ""
            For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                    Return gApplicationDefinedOSConfig(I).BootsectorFileName.FAT32
                End If
            Next I
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT32Bootsector"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT32Bootsector"))
        End Try
    End Function

    Public Function GetBootsektorFAT16(ByRef OSString As String) As String
        Try
            GetBootsektorFAT16 = ""
            For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                    Return gApplicationDefinedOSConfig(I).BootsectorFileName.FAT16
                End If
            Next I
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT16Bootsector"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetFAT16Bootsector"))
        End Try
    End Function

    Public Function OSUsesLBA(ByRef OSString As String) As Boolean
        Try
            For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                    ' Exit Function returns the value assigned to OSUsesLBA. Leaving a Try block
                    ' this way does not run the Catch block.
                    OSUsesLBA = gApplicationDefinedOSConfig(I).UseLBA
                    Exit Function
                End If
            Next I
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetLBAProperty"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetLBAProperty"))
        End Try
    End Function

    ''' <summary>
    ''' Either returns the configured master boot record file name for the OS or throws an
    ''' ApplicationException with a localized message.
    ''' </summary>
    Public Function GetMasterBootRecord(ByRef OSString As String) As String
        Try
            For I As Short = LBound(gApplicationDefinedOSConfig) To UBound(gApplicationDefinedOSConfig)
                If (gApplicationDefinedOSConfig(I).Name = OSString) Then
                    Return gApplicationDefinedOSConfig(I).MasterBootRecordFileName
                End If
            Next I
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetMasterBootRecord"))
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetMasterBootRecord"))
        End Try
    End Function

#Region "Folderbrowsing"
    '------------------------------------------------------------------------------------- 
    ' Begin Browse
    Private Structure BrowseInfo
        ''' <summary>
        ''' The fields match the Win32 BROWSEINFO layout passed by reference to SHBrowseForFolder,
        ''' with each pointer or handle held as a 32-bit Integer. Changing their order, count or
        ''' type breaks that layout.
        ''' </summary>
        Dim hWndOwner As Integer
        Dim pIDLRoot As Integer
        Dim pszDisplayName As Integer
        Dim lpszTitle As Integer
        Dim ulFlags As Integer
        Dim lpfnCallback As Integer
        Dim lParam As Integer
        Dim iImage As Integer
    End Structure

    Private Const WM_USER As Integer = 1024
    Private Const BFFM_INITIALIZED As Short = 1
    Private Const BFFM_SELCHANGED As Short = 2
    ''' <summary>
    ''' WM_USER is 1024, so this is 1124, and BFFM_SETSELECTION below is 1126. Both are sent to the
    ''' browse dialog through SendMessage.
    ''' </summary>
    Private Const BFFM_SETSTATUSTEXT As Long = (WM_USER + 100)
    Private Const BFFM_SETSELECTION As Long = (WM_USER + 102)
    ''' <summary>
    ''' Windows path limit in characters. A buffer passed to SHGetPathFromIDList must be at least
    ''' this long.
    ''' </summary>
    Private Const MAX_PATH As Short = 260

    ''' <summary>
    ''' Set in ulFlags so the dialog accepts only file system directories.
    ''' </summary>
    Public Const BIF_RETURNONLYFSDIRS As Short = 1

    ''' <summary>
    ''' Frees the item ID list that SHBrowseForFolder returns once the path has been read from it.
    ''' </summary>
    Private Declare Sub CoTaskMemFree Lib "ole32.dll" (ByVal hMem As Integer)
    Private Declare Function lstrcat Lib "Kernel32" Alias "lstrcatA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Integer
    ''' <summary>
    ''' Writes the path for an ID list into lpBuffer, which must be preallocated. A nonzero return
    ''' means the conversion succeeded.
    ''' </summary>
    Private Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer

    Private m_CurrentDirectory As String

#End Region
End Module
