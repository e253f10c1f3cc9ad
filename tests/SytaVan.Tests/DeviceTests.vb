' Zip, keys and printers.
Public Class DeviceTests

    ''' <summary>
    ''' Round trip through CLE__ZIP in a temporary folder whose name carries a fresh GUID, so runs
    ''' never share files; the folder holds a nested subfolder to check that paths below the root
    ''' survive both ways.
    ''' </summary>
    <Fact>
    Public Sub FolderIsZippedAndUnzippedWithSubfolders()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "SytaVanZip_" & Guid.NewGuid.ToString("N"))
        Dim strIn As String = Path.Combine(strDir, "in")
        Dim strOut As String = Path.Combine(strDir, "out")
        Dim strZip As String = Path.Combine(strDir, "a.zip")
        ' One call creates both "in" and "in/sub", since CreateDirectory builds every missing
        ' level.
        Directory.CreateDirectory(Path.Combine(strIn, "sub"))
        File.WriteAllText(Path.Combine(strIn, "uno.txt"), "primo")
        File.WriteAllText(Path.Combine(strIn, "sub", "due.txt"), "secondo")
        Try
            Dim zip As New CLE__ZIP
            Assert.True(zip.Zip(strZip, strIn))
            Assert.True(zip.UnZip(strZip, strOut))
            Assert.Equal("primo", File.ReadAllText(Path.Combine(strOut, "uno.txt")))
            Assert.Equal("secondo", File.ReadAllText(Path.Combine(strOut, "sub", "due.txt")))
            ' Exactly two files: the unzip adds nothing beyond the two written above.
            Assert.Equal(2, Directory.GetFiles(strOut, "*", SearchOption.AllDirectories).Length)

            ' An empty zip path makes Zip and UnZip report success without doing anything, and
            ' UnZip then leaves its target folder uncreated; only a named zip that does not exist
            ' throws.
            Assert.True(zip.Zip("", strIn))
            Assert.True(zip.UnZip("", Path.Combine(strDir, "vuoto")))
            Assert.False(Directory.Exists(Path.Combine(strDir, "vuoto")))
            Assert.ThrowsAny(Of Exception)(Function() zip.UnZip(Path.Combine(strDir, "manca.zip"), strOut))
        Finally
            ' Recursive delete in Finally, so a failed assertion still removes the whole temporary
            ' tree.
            Directory.Delete(strDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub KeysAreTypedIntoTheFocusedTextBox()
        ' The form must be shown, activated and the box focused, and pending messages pumped,
        ' before keys are sent, since they go to whatever control has focus.
        Using frm As New Form, txt As New TextBox
            frm.Controls.Add(txt)
            frm.Show()
            frm.Activate()
            txt.Focus()
            Application.DoEvents()
            SOLNONEXSendKeys.SendWait(0, "ab")
            Application.DoEvents()
            Assert.Equal("ab", txt.Text)
            ' Send, unlike SendWait, returns before the key is typed, so the loop pumps messages
            ' up to 50 times before checking.
            SOLNONEXSendKeys.Send(0, "c")
            For i As Integer = 1 To 50
                Application.DoEvents()
            Next
            Assert.Equal("abc", txt.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PrintersComeFromWmiWithEachFieldConverted()
        Dim strFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wmi.xml")
        File.WriteAllText(strFile,
            "<WMI><Win32_Printer><Name>Laser</Name><DriverName>PCL6</DriverName><Location>Ufficio</Location>" &
            "<Network>false</Network><PortName>USB001</PortName><ServerName /><Status>OK</Status>" &
            "<PrinterStatus>3</PrinterStatus><WorkOffline>false</WorkOffline><Default>true</Default></Win32_Printer>" &
            "<Win32_Printer><Name>\\srv\Rete</Name><DriverName>PS</DriverName><Network>true</Network>" &
            "<PortName>IP_10</PortName><ServerName>\\srv</ServerName><Status>Degraded</Status>" &
            "<PrinterStatus>7</PrinterStatus><WorkOffline>true</WorkOffline></Win32_Printer></WMI>")
        Try
            Dim list As List(Of Win32_Printer) = Win32_Printer.GetList()
            Assert.Equal(2, list.Count)
            Dim p As Win32_Printer = list(0)
            ' The empty ServerName element is expected as "", while the second printer has no
            ' Location element at all and gets Nothing.
            Assert.Equal({"Laser", "PCL6", "Ufficio", "USB001", ""}, {p.Name, p.DriverName, p.Location, p.PortName, p.ServerName})
            ' PrinterStatus 3 is expected as Idle here and 7 as Offline below; the second printer
            ' has no Default element and is expected as not default.
            Assert.Equal({PrinterStatus.Idle, False, False, True}, New Object() {p.Status, p.Network, p.WorkOffline, p.DefaultPrinter})
            p = list(1)
            Assert.Equal({"\\srv\Rete", "PS", Nothing, "IP_10", "\\srv"}, {p.Name, p.DriverName, p.Location, p.PortName, p.ServerName})
            Assert.Equal({PrinterStatus.Offline, True, True, False}, New Object() {p.Status, p.Network, p.WorkOffline, p.DefaultPrinter})
        Finally
            ' The file is removed so later tests see no repository.
            File.Delete(strFile)
        End Try
    End Sub

End Class
