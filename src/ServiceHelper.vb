' Checks for and restarts Windows services by name through ServiceController, disposing each
' controller and reporting the outcome as a Boolean.
Imports System.ServiceProcess


Public Class ServiceHelper
    Public Function IsServiceInstalled(ByVal serviceName As String) As Boolean
        Try
            Using ss As New ServiceController(serviceName)
                Dim sname As String = ss.DisplayName ' <- this line should throw an exception if its not installed, thus kicking you to the Catch block
                Return True
            End Using
        Catch ex As Exception
            ' Only an exception whose Err.Number is 5 counts as not installed; any other failure
            ' still returns True.
            If Err.Number = 5 Then
                Return False
            Else
                Return True
            End If
        End Try
    End Function

    Public Function RestartService(ByVal serviceName As String) As Boolean
        Try
            ' The stop wait and the start wait each get this 30-second limit, so a restart can
            ' take up to a minute.
            Dim timeout As New TimeSpan(0, 0, 30)
            Using service As New ServiceController(serviceName)
                service.Stop()
                service.WaitForStatus(ServiceControllerStatus.Stopped, timeout)
                service.Start()
                service.WaitForStatus(ServiceControllerStatus.Running, timeout)
                Return True
            End Using
        Catch tmoex As TimeoutException
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
