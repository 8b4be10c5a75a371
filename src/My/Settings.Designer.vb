Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property OSPath() As String
            Get
                Return CType(Me("OSPath"),String)
            End Get
            Set
                Me("OSPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property STARTDATPath() As String
            Get
                Return CType(Me("STARTDATPath"),String)
            End Get
            Set
                Me("STARTDATPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastUsedAction() As String
            Get
                Return CType(Me("LastUsedAction"),String)
            End Get
            Set
                Me("LastUsedAction") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property HideSystemFiles() As Boolean
            Get
                Return CType(Me("HideSystemFiles"),Boolean)
            End Get
            Set
                Me("HideSystemFiles") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CreateIdentificationFile() As Boolean
            Get
                Return CType(Me("CreateIdentificationFile"),Boolean)
            End Get
            Set
                Me("CreateIdentificationFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property IdentificationFileText() As String
            Get
                Return CType(Me("IdentificationFileText"),String)
            End Get
            Set
                Me("IdentificationFileText") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Compression() As Integer
            Get
                Return CType(Me("Compression"),Integer)
            End Get
            Set
                Me("Compression") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Silicon Systems")>  _
        Public Property PreferredCFManufacturer() As String
            Get
                Return CType(Me("PreferredCFManufacturer"),String)
            End Get
            Set
                Me("PreferredCFManufacturer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property ShowFixedDrives() As Integer
            Get
                Return CType(Me("ShowFixedDrives"),Integer)
            End Get
            Set
                Me("ShowFixedDrives") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("\Windows\Explorer.exe")>  _
        Public Property DefaultApplicationPath() As String
            Get
                Return CType(Me("DefaultApplicationPath"),String)
            End Get
            Set
                Me("DefaultApplicationPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TOUCHCAL() As Boolean
            Get
                Return CType(Me("TOUCHCAL"),Boolean)
            End Get
            Set
                Me("TOUCHCAL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RefreshDriveListAutomatically() As Boolean
            Get
                Return CType(Me("RefreshDriveListAutomatically"),Boolean)
            End Get
            Set
                Me("RefreshDriveListAutomatically") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property PartListViewColumnWidthNumber() As Integer
            Get
                Return CType(Me("PartListViewColumnWidthNumber"),Integer)
            End Get
            Set
                Me("PartListViewColumnWidthNumber") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("80")>  _
        Public Property PartListViewColumnWidthName() As Integer
            Get
                Return CType(Me("PartListViewColumnWidthName"),Integer)
            End Get
            Set
                Me("PartListViewColumnWidthName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("60")>  _
        Public Property PartListViewColumnWidthSize() As Integer
            Get
                Return CType(Me("PartListViewColumnWidthSize"),Integer)
            End Get
            Set
                Me("PartListViewColumnWidthSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("150")>  _
        Public Property PartListViewColumnWidthData() As Integer
            Get
                Return CType(Me("PartListViewColumnWidthData"),Integer)
            End Get
            Set
                Me("PartListViewColumnWidthData") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("150")>  _
        Public Property PartListViewColumnWidthDestinationFolder() As Integer
            Get
                Return CType(Me("PartListViewColumnWidthDestinationFolder"),Integer)
            End Get
            Set
                Me("PartListViewColumnWidthDestinationFolder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property PartListViewColumnWidthHidden() As Integer
            Get
                Return CType(Me("PartListViewColumnWidthHidden"),Integer)
            End Get
            Set
                Me("PartListViewColumnWidthHidden") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property PartListViewColumnWidthFilesystem() As Integer
            Get
                Return CType(Me("PartListViewColumnWidthFilesystem"),Integer)
            End Get
            Set
                Me("PartListViewColumnWidthFilesystem") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property OSPath1() As String
            Get
                Return CType(Me("OSPath1"),String)
            End Get
            Set
                Me("OSPath1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property OSPath2() As String
            Get
                Return CType(Me("OSPath2"),String)
            End Get
            Set
                Me("OSPath2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property OSPath3() As String
            Get
                Return CType(Me("OSPath3"),String)
            End Get
            Set
                Me("OSPath3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property OSPath4() As String
            Get
                Return CType(Me("OSPath4"),String)
            End Get
            Set
                Me("OSPath4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property OSPath5() As String
            Get
                Return CType(Me("OSPath5"),String)
            End Get
            Set
                Me("OSPath5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DiskImageExplorerCopyFolder() As String
            Get
                Return CType(Me("DiskImageExplorerCopyFolder"),String)
            End Get
            Set
                Me("DiskImageExplorerCopyFolder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PatchMSDOS() As Boolean
            Get
                Return CType(Me("PatchMSDOS"),Boolean)
            End Get
            Set
                Me("PatchMSDOS") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastUsedOSPath() As String
            Get
                Return CType(Me("LastUsedOSPath"),String)
            End Get
            Set
                Me("LastUsedOSPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MSDOSVolumeNames() As Boolean
            Get
                Return CType(Me("MSDOSVolumeNames"),Boolean)
            End Get
            Set
                Me("MSDOSVolumeNames") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SetImageClean() As Boolean
            Get
                Return CType(Me("SetImageClean"),Boolean)
            End Get
            Set
                Me("SetImageClean") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WinCeDefaultCompression() As Boolean
            Get
                Return CType(Me("WinCeDefaultCompression"),Boolean)
            End Get
            Set
                Me("WinCeDefaultCompression") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowExtendedAction() As Boolean
            Get
                Return CType(Me("ShowExtendedAction"),Boolean)
            End Get
            Set
                Me("ShowExtendedAction") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.SelneDor.My.MySettings
            Get
                Return Global.SelneDor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
