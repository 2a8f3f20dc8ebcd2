Namespace CommonUtil

    Public Class Util

        ''' <summary>
        ''' 実行中のプログラムへのショートカットを作成する
        ''' </summary>
        ''' <param name="folder">作成先フォルダ</param>
        ''' <param name="fileName">ショートカットのファイル名</param>
        Public Shared Sub MakeShortcut(ByVal folder As String, ByVal fileName As String)
            Dim shell As Object = CreateObject("WScript.Shell")
            ' The link path is folder, a backslash and fileName, with no extension added; nothing
            ' is written until Save, after the target and working folder are set.
            Dim shortcut As Object = shell.CreateShortcut(folder & "\" & fileName)
            shortcut.TargetPath = Application.ExecutablePath
            shortcut.WorkingDirectory = Application.StartupPath
            shortcut.Save()
        End Sub

    End Class

End Namespace
