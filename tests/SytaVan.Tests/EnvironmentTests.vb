' Where the code runs, here a desktop test host off Windows.
Public Class EnvironmentTests

    <Fact>
    Public Sub DesktopHostOffWindows()
        ' On a plain desktop host nothing reports web, handheld, terminal server or tablet;
        ' IsWin64Bit must agree with an 8-byte pointer.
        Assert.False(CLN__STD.IsWebApp())
        Assert.False(CLN__STD.IsBis())
        Assert.Equal(IntPtr.Size = 8, CLN__STD.IsWin64Bit())
        Assert.NotEqual("", CLN__STD.SystemName())
        Assert.False(CLN__STD.IsPalmare)
        Assert.True(CLN__STD.IsWindowsUser())
        Assert.False(CLN__STD.IsTerminalServer())
        Assert.False(CLN__STD.IsWindowsTablet())
    End Sub

    <Fact>
    Public Sub WebDirMakesAWebApp()
        ' WebDir alone switches IsWebApp on; it is shared state, so Finally clears it for other
        ' tests.
        CLN__STD.WebDir = "/srv/web"
        Try
            Assert.True(CLN__STD.IsWebApp())
        Finally
            CLN__STD.WebDir = ""
        End Try
    End Sub

End Class
