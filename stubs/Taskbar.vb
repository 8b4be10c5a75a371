' Plain stand-in for Microsoft.WindowsAPICodePack.Taskbar (Windows API Code Pack): the Windows
' taskbar progress display. There is no such taskbar here, so IsPlatformSupported is False and
' the setters do nothing.
Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress = 0
        Indeterminate = 1
        Normal = 2
        [Error] = 4
        Paused = 8
    End Enum

    Public Class TaskbarManager
        Private Shared ReadOnly mInstance As New TaskbarManager

        Public Shared ReadOnly Property IsPlatformSupported As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property Instance As TaskbarManager
            Get
                Return mInstance
            End Get
        End Property

        Public Sub SetProgressValue(ByVal currentValue As Integer, ByVal maximumValue As Integer)
        End Sub

        Public Sub SetProgressState(ByVal state As TaskbarProgressBarState)
        End Sub
    End Class

End Namespace
