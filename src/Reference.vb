''' <summary>
''' Holds shared definitions: a No/Yes enum for whether the log file may be written, and a
''' serializable structure that groups settings such as the log flag, log file path and display
''' options.
''' </summary>
Public Class Reference

    '========================================
    '定数定義
    '========================================

    ''' <summary>
    ''' ログファイルの書き込み可否
    ''' </summary>
    Public Enum WriteLog
        No       '不可
        Yes    '可
    End Enum

    ''' <summary>
    ''' データセット(Export)
    ''' </summary>
    <Serializable()> _
    Public Structure NetSetting
        Public WriteLog As Boolean
        Public chkSturtupShortcut As Boolean
        Public chkTopDisp As Boolean
        Public txtLogFilePath As String
        Public chkDispHideAppStart As Boolean
    End Structure

End Class
