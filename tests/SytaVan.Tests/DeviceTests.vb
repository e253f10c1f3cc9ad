' J19 to J21: zip, keys and printers.
Public Class DeviceTests

    <Fact>
    Public Sub PrintersComeFromWmiWithEachFieldConverted()
        Dim strFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wmi.xml")
        File.WriteAllText(strFile,
            "<WMI><Win32_Printer><Name>Laser</Name><DriverName>PCL6</DriverName><Location>Ufficio</Location>" &
            "<Network>false</Network><PortName>USB001</PortName><ServerName /><Status>3</Status>" &
            "<WorkOffline>false</WorkOffline><Default>true</Default></Win32_Printer>" &
            "<Win32_Printer><Name>\\srv\Rete</Name><DriverName>PS</DriverName><Network>true</Network>" &
            "<PortName>IP_10</PortName><ServerName>\\srv</ServerName><Status>Offline</Status>" &
            "<WorkOffline>true</WorkOffline></Win32_Printer></WMI>")
        Try
            Dim list As List(Of Win32_Printer) = Win32_Printer.GetList()
            Assert.Equal(2, list.Count)
            Dim p As Win32_Printer = list(0)
            Assert.Equal({"Laser", "PCL6", "Ufficio", "USB001", ""}, {p.Name, p.DriverName, p.Location, p.PortName, p.ServerName})
            Assert.Equal({PrinterStatus.Idle, False, False, True}, New Object() {p.Status, p.Network, p.WorkOffline, p.DefaultPrinter})
            p = list(1)
            Assert.Equal({"\\srv\Rete", "PS", Nothing, "IP_10", "\\srv"}, {p.Name, p.DriverName, p.Location, p.PortName, p.ServerName})
            Assert.Equal({PrinterStatus.Offline, True, True, False}, New Object() {p.Status, p.Network, p.WorkOffline, p.DefaultPrinter})
        Finally
            File.Delete(strFile)
        End Try
    End Sub

End Class
