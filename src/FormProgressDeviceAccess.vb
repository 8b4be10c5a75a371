' Shows a progress dialog that runs a caller-supplied BackgroundWorker and lets the user cancel
' it. Callers set Caption, Titel, DialogType, ThreadArgument and BackgroundWorker before showing
' the form. Load resets the bar, marks ProgressError as ErrorOccured and switches the Windows
' taskbar progress on, then Shown starts the worker. In single-bar mode, SingleProgressWatchStart
' polls DI_ProgressFunc(False) every 500 ms and mirrors the bar on the taskbar. Cancel and closing
' both call DI_ProgressFunc(True) and CancelAsync, and closing also stops polling and clears the
' taskbar progress.
Imports System.Windows
Imports Microsoft.VisualBasic
Imports System.ComponentModel

Public Class FormProgressDeviceAccess
    Private Const MF_BYPOSITION As Integer = &H400
    Private Const MF_REMOVE As Integer = &H1000
    Private Const MF_DISABLED As Integer = &H2

    ''' <summary>
    ''' Offset added to each polled value in Timer_Tick, so the bar can continue from where an
    ''' earlier step left it.
    ''' </summary>
    Private mBaseProgressValue As Integer

    Public Enum ProgressDialogType
        Write = 0
        Read = 1
        Extract = 2
        RunAction = 3
    End Enum

    Public Enum ProgressErrorType
        ErrorOccured = 0
        Success = 1
        Canceled = 2
    End Enum

    Private mBackgroundWorker As BackgroundWorker
    Private mCaption As String = ""
    Private mThreadArgument As Object = Nothing
    Private mProgressError As ProgressErrorType

    ''' <summary>
    ''' Load resets this to ErrorOccured on every showing, so a caller only sees Success or Canceled
    ''' if other code sets it while the worker runs.
    ''' </summary>
    Public Property ProgressError() As ProgressErrorType
        Get
            Return mProgressError
        End Get
        Set(ByVal value As ProgressErrorType)
            Me.mProgressError = value
        End Set
    End Property

    ''' <summary>
    ''' Only passed to RunWorkerAsync when it is not Nothing; otherwise the worker starts without an
    ''' argument.
    ''' </summary>
    Public WriteOnly Property ThreadArgument() As Object
        Set(ByVal Value As Object)
            Me.mThreadArgument = Value
        End Set
    End Property

    Public WriteOnly Property Caption() As String
        Set(ByVal Value As String)
            Me.mCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form is shown, because Shown and ButtonCancel_Click use it without a
    ''' null check.
    ''' </summary>
    Public WriteOnly Property BackgroundWorker() As BackgroundWorker
        Set(ByVal value As BackgroundWorker)
            Me.mBackgroundWorker = value
        End Set
    End Property

    Public WriteOnly Property DialogType() As ProgressDialogType
        Set(ByVal Value As ProgressDialogType)
            ' The image is looked up by key in ImageList; a value outside the four members leaves
            ' the current picture unchanged.
            Select Case Value
                Case ProgressDialogType.Read
                    Me.PictureBox.Image = Me.ImageList.Images("FromDisk")
                Case ProgressDialogType.Write
                    Me.PictureBox.Image = Me.ImageList.Images("ToDisk")
                Case ProgressDialogType.Extract
                    Me.PictureBox.Image = Me.ImageList.Images("Extract")
                Case ProgressDialogType.RunAction
                    Me.PictureBox.Image = Me.ImageList.Images("RunAction")
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Ermöglicht die Betrachtung nur eines Fortschrittsbalkens und das Start-Stop-Resume Verhalten.
    ''' Zurzeit wird dieser Mode beim Backup und Restore als einziger verwendet und mittels einer Timer 
    ''' gesteuert. Um den Änderungsaufwand gering zu halten orientiert sich diese Funktion am alten Ablauf.
    ''' </summary>
    Public Property BaseProgressValue() As Integer
        Get
            Return Me.mBaseProgressValue
        End Get
        Set(ByVal Value As Integer)
            Me.mBaseProgressValue = Value
        End Set
    End Property

    Public Sub SingleProgressWatchStart()
        ' Polls twice a second; Start and Enabled = True both switch the same timer on.
        Me.Timer.Interval = 500
        Me.Timer.Start()
        Me.Timer.Enabled = True
    End Sub

    Public Sub SingleProgressWatchStop()
        ' Only stops polling; the bar keeps the last value it reached.
        Me.Timer.Stop()
    End Sub

    ''' <summary>
    ''' Damit mehrere Fortschrittsbalken bei der Initialisierung angezeigt werden können ist diese Funktion erforderlich.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Example: with base 40, poll 30 and Maximum 100, the bar shows 70, but only if it
        ' currently shows less, so it never moves back. Any exception is shown in a message box
        ' titled with this method's name, and the timer keeps running.
        Try
            ' Status abfragen
            Dim iProgress As Integer = DI_ProgressFunc(False)
            ' wenn globaler ProgressBar im Sichtbereich
            If (mBaseProgressValue + iProgress < ProgressBarCompleteProgress.Maximum) Then
                ' wenn Fortschritt größer als aktueller Zustand
                If (mBaseProgressValue + iProgress > ProgressBarCompleteProgress.Value) Then
                    ' Taskbaricon und Progressbar (Dialog) aktuallisieren
                    ProgressBarCompleteProgress.Value = mBaseProgressValue + iProgress
                End If
            Else
                ' Anzeige wenn die Hauptanimation abgelaufen aber das Kopieren längner dauert
                ProgressBarCompleteProgress.Value = ProgressBarCompleteProgress.Maximum
                ' Once base plus poll reaches Maximum, the bar is pinned full and polling ends,
                ' even if the poll has not reached 100.
                Timer.Stop()
            End If

            ' Wenn Kopiervorgang fertig dann ..
            If (iProgress >= 100) Then
                ' Timer stoppen
                Timer.Stop()
            End If

            ' The taskbar button mirrors the dialog bar only on platforms that support taskbar
            ' progress.
            If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
                Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressValue(ProgressBarCompleteProgress.Value, ProgressBarCompleteProgress.Maximum)
            End If
        Catch ex As Exception
            ' Fehler anzeigen
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod().Name)
        End Try
    End Sub

    Public WriteOnly Property Titel() As String
        Set(ByVal value As String)
            Me.LabelTitel.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Bricht den Vorgang, welcher innerhalb des aerbeiten    
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' Stoppt das kopieren / sichern / ..
        DI_ProgressFunc(True)

        ' Disabled so the cancel request is sent once; Load enables it again on the next showing.
        ButtonCancel.Enabled = False

        ' Beendet den Prozess
        ' Reagiert auf CancellationPending
        mBackgroundWorker.CancelAsync()
    End Sub

    Private Sub FormProgressDeviceAccess_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unlike the cancel button, closing tolerates a form that never received a worker.
        If Not IsNothing(mBackgroundWorker) Then
            ' Beendet vorhandene BackgroundWorker
            mBackgroundWorker.CancelAsync()
        End If

        SingleProgressWatchStop()

        ' Stoppt das kopieren, sichern ..
        DI_ProgressFunc(True)

        ' reset gui progress target
        If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
            ' Clears the taskbar progress that Load switched on, so the button shows no bar after
            ' the dialog closes.
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressValue(0, 0)
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.NoProgress)
        End If

    End Sub

    Private Sub FormProgressDeviceAccess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Polling starts only when SingleProgressWatchStart is called, not on load.
        Me.Timer.Stop()
        Me.Text = Me.mCaption

        Me.ProgressBarCompleteProgress.Value = 0
        Me.ButtonCancel.Enabled = True
        ' Stays ErrorOccured unless the work reports another outcome.
        ProgressError = ProgressErrorType.ErrorOccured

        ' Taskbar (Win 7) Fortschritt
        If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Normal)
            ' Starts the taskbar bar at 0 of 0 until the first timer tick sets a real range.
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressValue(0, 0)
        End If
    End Sub

    Private Sub FormProgressDeviceAccess_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Picks the RunWorkerAsync overload, so the worker receives an argument only when one was
        ' supplied.
        If IsNothing(Me.mThreadArgument) Then
            Me.mBackgroundWorker.RunWorkerAsync()
        Else
            Me.mBackgroundWorker.RunWorkerAsync(Me.mThreadArgument)
        End If
    End Sub

End Class
