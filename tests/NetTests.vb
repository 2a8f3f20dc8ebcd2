Imports NetWorkIP.CommonUtil

Public Class NetTests

    Private Shared Sub Run(command As String, arguments As String)
        Using p As Process = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False})
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ' Puts a permanent neighbour entry for a documentation address into the ARP cache (as root,
    ' on the first network interface that is up), so no packet is sent.
    <Fact>
    Public Sub MacAddressComesFromTheArpCache()
        Dim device As String = Nothing
        For Each line As String In File.ReadAllLines("/proc/net/dev").Skip(2)
            Dim name As String = line.Split(":"c)(0).Trim()
            If name <> "lo" AndAlso File.ReadAllText("/sys/class/net/" & name & "/operstate").Trim() = "up" Then device = name : Exit For
        Next
        Run("ip", "neigh replace 192.0.2.7 lladdr 02:00:00:00:00:07 dev " & device & " nud permanent")
        Try
            Assert.Equal("02:00:00:00:00:07", Net.GetMacAdrress("192.0.2.7"))
            Assert.Equal("", Net.GetMacAdrress("192.0.2.8"))
        Finally
            Run("ip", "neigh del 192.0.2.7 dev " & device)
        End Try
    End Sub

End Class
