' Stand-in for Windows Script Host's WScript.Shell, for running NetWorkIP where there is no COM.
' Only what CommonUtil.Util.MakeShortcut calls: CreateShortcut, TargetPath, WorkingDirectory and Save.
' Save writes a text file naming the shortcut's target and working folder.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell

    Public Function CreateShortcut(ByVal pathLink As String) As WshShortcut
        Return New WshShortcut(pathLink)
    End Function

End Class

Public Class WshShortcut

    Private ReadOnly fullName As String

    Public Property TargetPath As String
    Public Property WorkingDirectory As String

    Public Sub New(ByVal pathLink As String)
        fullName = pathLink
    End Sub

    Public Sub Save()
        File.WriteAllText(fullName, "TargetPath=" & TargetPath & vbCrLf & "WorkingDirectory=" & WorkingDirectory & vbCrLf)
    End Sub

End Class
