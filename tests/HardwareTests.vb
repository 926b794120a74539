Public Class HardwareTests

    <Fact>
    Public Sub HardwareCodeIsTheFirstDeviceMacAddressWithoutSeparators()
        Dim FirstDevice As String = Directory.GetDirectories("/sys/class/net").OrderBy(Function(d) d, StringComparer.Ordinal).
            FirstOrDefault(Function(d) Directory.Exists(Path.Combine(d, "device")))
        Dim HardwareInfo As String = New clsCheckLicense().GetHardwareInfo()

        If FirstDevice Is Nothing Then
            Assert.Equal(clsFunctions.GetFirstProcessorID(), HardwareInfo)
        Else
            ' The expected code is that adapter's MAC without colons in upper case, so
            ' 52:54:00:ab:cd:ef gives 525400ABCDEF; with no such adapter it is the first processor
            ' ID.
            Assert.Equal(File.ReadAllText(Path.Combine(FirstDevice, "address")).Trim().Replace(":", "").ToUpperInvariant(), HardwareInfo)
        End If
        Assert.False(String.IsNullOrEmpty(HardwareInfo))
    End Sub

    <Fact>
    Public Sub SystemInfoDialogFillsMachineSystemAndProcessor()
        Session.Explorer.Activate()
        WithDialog(Of frmSysteminfo)(Sub() Ribbon.StartSystemInfo(Nothing),
                                     Sub(f)
                                         Assert.Equal(Environment.MachineName, f.tboMachineName.Text)
                                         Assert.Equal(File.ReadAllText("/proc/sys/kernel/osrelease").Trim(), f.tboVersion.Text)
                                         Assert.Contains(File.ReadAllLines("/etc/os-release").First(Function(l) l.StartsWith("PRETTY_NAME=")).Substring(12).Trim(""""c), f.tboBetriebssystem.Text)
                                         Assert.Matches("^[0-9A-F]{16}$", f.tboProcessorID.Text)
                                         Assert.Equal(Session.Application.Session.DefaultStore.DisplayName, f.tboDefaultStore.Text)
                                     End Sub)
    End Sub

End Class
