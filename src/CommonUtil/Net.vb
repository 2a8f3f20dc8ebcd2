Imports System.DirectoryServices
Imports System.Text.RegularExpressions

Namespace CommonUtil

    Public Class Net

        ''' <summary>
        ''' LAN内のコンピューター一覧を取得する
        ''' </summary>
        ''' <returns>DirectoryEntry配列（0番目：ドメイン/ワークグループ　1番目：コンピューター）のリスト</returns>
        Public Shared Function GetLanComputerList() As ArrayList
            ' Walks the WinNT provider two levels down, domains or workgroups and then their
            ' members, and keeps only Computer entries, so rows come grouped by domain in
            ' enumeration order and the list is empty when none are found.
            Dim result As New ArrayList
            Dim root As New DirectoryEntry("WinNT:")
            For Each domain As DirectoryEntry In root.Children
                For Each computer As DirectoryEntry In domain.Children
                    If computer.SchemaClassName = "Computer" Then
                        result.Add(New DirectoryEntry() {domain, computer})
                    End If
                Next
            Next
            Return result
        End Function

        ''' <summary>
        ''' ARPキャッシュからMACアドレスを取得する
        ''' </summary>
        ''' <param name="ipAddress">IPアドレスV4</param>
        ''' <returns>MACアドレス（キャッシュに無い場合は空文字）</returns>
        Public Shared Function GetMacAdrress(ByVal ipAddress As String) As String
            Dim psi As New ProcessStartInfo("arp", "-a " & ipAddress)
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.CreateNoWindow = True
            Dim output As String
            Using p As Process = Process.Start(psi)
                ' Output is read to the end before waiting, so a full output pipe cannot leave arp
                ' blocked while this call waits for it to exit.
                output = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
            End Using
            ' Windows: "  192.168.0.1   00-11-22-33-44-55   dynamic"
            ' Linux:   "? (192.168.0.1) at 00:11:22:33:44:55 [ether] on eth0"
            For Each line As String In output.Split(ControlChars.Lf)
                ' Spaces, tabs and a trailing CR all separate words, so Windows CRLF lines split
                ' cleanly.
                Dim words() As String = line.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
                If Array.IndexOf(words, ipAddress) >= 0 OrElse Array.IndexOf(words, "(" & ipAddress & ")") >= 0 Then
                    For Each word As String In words
                        ' Six hex pairs joined by dashes or colons; the word is returned as
                        ' written, so 02:00:00:00:00:07 keeps its colons.
                        If Regex.IsMatch(word, "^([0-9A-Fa-f]{2}[-:]){5}[0-9A-Fa-f]{2}$") Then
                            Return word
                        End If
                    Next
                End If
            Next
            Return ""
        End Function

    End Class

End Namespace
