Imports System.Data.SQLite

' The settings registry in the profile's SQLite database, in a batch run (messages go to the log).
Public Class RegistryTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder, since xUnit constructs the class per test and
    ''' calls Dispose after it, so the database and log never carry rows or messages from another
    ''' test.
    ''' </summary>
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "SytaVanReg_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly strDb As String
    Private ReadOnly strLog As String

    Public Sub New()
        Directory.CreateDirectory(strDir)
        strDb = Path.Combine(strDir, "reg.db")
        ' The settings calls below name the profile "prof", which matches this file; its only
        ' content is the connection line that points at reg.db.
        File.WriteAllText(Path.Combine(strDir, "prof.cfg"), "Data Source=" & strDb & vbCrLf)
        ' CLN__STD keeps these values in shared state, so every test overwrites them in this
        ' constructor before touching the registry.
        CLN__STD.Dir = strDir
        ' The log is created empty so that the Contains checks on it can only match messages
        ' written during the current test.
        strLog = Path.Combine(strDir, "BusNetBatch_" & Process.GetCurrentProcess.Id & ".log")
        File.WriteAllText(strLog, "")
        CLN__STD.Application_StartupPath = strDir
        CLN__STD.PrcConn = ""
        ' The 9 is a value no test mode uses, so the check after a read without a SystemInst row
        ' shows that the library itself reset the mode to 1.
        CLN__STD.GetSettingRegPerUser = 9
        ' regedit.sql is read from the test output folder and creates the regedit table used by
        ' every query here.
        Exec(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "regedit.sql")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(strDir, True)
    End Sub

    Private Function Exec(strSql As String, ParamArray values() As Object) As Object
        Using cn As New SQLiteConnection("Data Source=" & strDb)
            cn.Open()
            Using cmd As New SQLiteCommand(strSql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Sub SetMode(strMode As String)
        ' The SystemInst row for this machine, with user, profile and detail set to '*', carries
        ' the mode string ("0", "1" or "2") that the library reads.
        Exec("INSERT INTO regedit VALUES (@p0, '*', 'SW', '*', '*', 'SystemInst', @p1)", Environment.MachineName, strMode)
    End Sub

    Private Function Rows(strUser As String) As Long
        ' In mode 1, user '*' counts the machine-wide rows and a user name counts per-user rows;
        ' the SystemInst row has profile '*', so it is never counted.
        Return CLng(Exec("SELECT COUNT(*) FROM regedit WHERE re_user = @p0 AND re_profil = 'prof'", strUser))
    End Function

    <Fact>
    Public Sub SavedValueIsReadBack()
        SetMode("1")
        CLN__STD.SaveSettingReg("SW", "prof", "Colore", "rosso")
        Assert.Equal("rosso", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        CLN__STD.SaveSettingReg("SW", "prof", "Colore", "verde")
        Assert.Equal("verde", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        ' The second save replaced the first value in place, so one row remains.
        Assert.Equal(1L, Rows("*"))
    End Sub

    <Fact>
    Public Sub MissingValueGivesDefaultAndDetailIsKeptApart()
        SetMode("1")
        Assert.Equal("nero", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        ' "prof\STAMPA" is stored as profile prof with detail STAMPA, and a read without the
        ' detail does not see it.
        CLN__STD.SaveSettingReg("SW", "prof\STAMPA", "Colore", "blu")
        Assert.Equal("blu", CLN__STD.GetSettingReg("SW", "prof\STAMPA", "Colore", "nero"))
        Assert.Equal("nero", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        Assert.Equal("STAMPA", Exec("SELECT re_detail FROM regedit WHERE re_nomprop = 'Colore'"))
    End Sub

    <Fact>
    Public Sub ModeZeroWritesNothingAndReadsMinusOne()
        SetMode("0")
        Assert.Equal("nero", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        CLN__STD.SaveSettingReg("SW", "prof", "Colore", "rosso")
        ' In mode 0 the save writes no row, and a read after it returns "-1" rather than the
        ' default.
        Assert.Equal("-1", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        Assert.Equal(0L, Rows("*"))
    End Sub

    <Fact>
    Public Sub ModeTwoKeepsOneValuePerUser()
        SetMode("2")
        ' The other user's row must survive the save, which adds one row under
        ' Environment.UserName.
        Exec("INSERT INTO regedit VALUES (@p0, 'altro', 'SW', 'prof', '*', 'Colore', 'giallo')", Environment.MachineName)
        CLN__STD.SaveSettingReg("SW", "prof", "Colore", "rosso")
        Assert.Equal("rosso", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        Assert.Equal(1L, Rows(Environment.UserName))
        Assert.Equal(1L, Rows("altro"))
    End Sub

    <Fact>
    Public Sub NoSystemInstRowIsLoggedAndGivesModeOne()
        ' SetMode is not called here, so the read finds no SystemInst row; it logs "no record
        ' found" and falls back to mode 1.
        Assert.Equal("nero", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        Assert.Equal(1, CLN__STD.GetSettingRegPerUser)
        CLN__STD.SaveSettingReg("SW", "prof", "Colore", "rosso")
        Assert.Equal(1L, Rows("*"))
        Assert.Contains("no record found", File.ReadAllText(strLog))
    End Sub

    <Fact>
    Public Sub SettingRegChangeMovesRowsAndRecordsMode()
        SetMode("1")
        CLN__STD.SaveSettingReg("SW", "prof", "Colore", "rosso")
        ' True moves the profile's rows from '*' to the current user and rewrites SystemInst to
        ' "2"; False moves them back and writes "1".
        Assert.True(CLN__STD.SettingRegChange("SW", "prof", True))
        Assert.Equal(0L, Rows("*"))
        Assert.Equal(1L, Rows(Environment.UserName))
        Assert.Equal("2", Exec("SELECT re_valprop FROM regedit WHERE re_nomprop = 'SystemInst'"))
        Assert.Equal("rosso", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))

        Assert.True(CLN__STD.SettingRegChange("SW", "prof", False))
        Assert.Equal(1L, Rows("*"))
        Assert.Equal(0L, Rows(Environment.UserName))
        Assert.Equal("1", Exec("SELECT re_valprop FROM regedit WHERE re_nomprop = 'SystemInst'"))

        ' Already machine-wide: nothing moves, and the connection it opened is closed again.
        Dim nOpen As Long = SQLiteConnection.OpenCount - SQLiteConnection.CloseCount
        ' The counters are static in System.Data.SQLite, so the difference taken before and after
        ' the call measures only the connections this call leaves open.
        Assert.True(CLN__STD.SettingRegChange("SW", "prof", False))
        Assert.Equal(nOpen, SQLiteConnection.OpenCount - SQLiteConnection.CloseCount)
        Assert.Equal(1L, Rows("*"))
    End Sub

    <Fact>
    Public Sub EncodedProfileIsLoggedAndGivesDefault()
        ' The profile file now holds something other than a Data Source line; the read must log a
        ' "Decodifica" message and fall back to the default.
        File.WriteAllText(Path.Combine(strDir, "prof.cfg"), "QkFTRTY0IFBST0ZJTEU=")
        Assert.Equal("nero", CLN__STD.GetSettingReg("SW", "prof", "Colore", "nero"))
        Assert.Contains("Decodifica", File.ReadAllText(strLog))
    End Sub

End Class
