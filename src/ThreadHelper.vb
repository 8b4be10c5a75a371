' Helpers called from BackgroundWorker DoWork handlers; sender must be a BackgroundWorker or the
' cast throws.
Imports System.ComponentModel


Public Class ThreadHelper
    Public Sub ThreadHelperThrowSaveException(ByVal sender As Object, ByVal text As String)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        ' A pending cancellation suppresses the error, so a cancelled run isn't reported as a
        ' failure.
        If (Not (worker.CancellationPending)) Then
            Throw New ApplicationException(text)
        End If
    End Sub

    Public Function ThreadHelperCheckForCancel(ByVal sender As Object, ByRef e As DoWorkEventArgs) As Boolean
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        If worker.CancellationPending = True Then
            ' Setting Cancel marks the run as cancelled, and True tells the caller to leave
            ' DoWork.
            e.Cancel = True
            Return True
        End If
        Return False
    End Function

End Class
