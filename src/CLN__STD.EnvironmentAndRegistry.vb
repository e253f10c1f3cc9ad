' Detects the hosting environment and keeps application settings as rows of a regedit table rather
' than in the Windows registry. GetSettingReg and SaveSettingReg share one setup: split the
' profile key, load the connection string from '<profile>.cfg' into the shared PrcConn, use
' SqlClient when it holds 'SERVER=' and SQLite otherwise, and pass each statement through
' ParseSql. The shared GetSettingRegPerUser mode keys rows per user (2), shares them under '*' (1)
' or disables the table (0). The value 9 makes the next call resolve the mode from the
' 'SystemInst' row and keep it for later calls.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class CLN__STD

    ''' <summary>
    ''' The mobile and service checks come first, so those hosts are never reported as web apps even
    ''' when WebDir is set. Otherwise the executable name is matched against known web-host
    ''' processes, and any non-blank WebDir also counts as a web app.
    ''' </summary>
    Public Shared Function IsWebApp() As Boolean
        If IOS Then Return False
        If ANDROID Then Return False
        If IsBis() Then Return False

        Dim strPath As String = System.Windows.Forms.Application.ExecutablePath
        If strPath.EndsWith("w3wp.exe", StringComparison.CurrentCultureIgnoreCase) Then Return True
        If strPath.EndsWith("aspnet_wp.exe", StringComparison.CurrentCultureIgnoreCase) Then Return True
        If strPath.EndsWith("webserver.exe", StringComparison.CurrentCultureIgnoreCase) Then Return True
        If strPath.EndsWith("iisexpress.exe", StringComparison.CurrentCultureIgnoreCase) Then Return True
        If strPath.IndexOf("idws", StringComparison.CurrentCultureIgnoreCase) > -1 Then Return True
        If WebDir.Trim <> "" Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Once a matching executable has been seen, BUSIS is set to True, so later calls return True
    ''' without looking at the path again. On iOS or Android the result is always False, even when
    ''' BUSIS is already True.
    ''' </summary>
    Public Shared Function IsBis() As Boolean
        If IOS Then Return False
        If ANDROID Then Return False

        If BUSIS Then Return True

        ' The path is lower-cased and tested with Contains, so the names match wherever they occur
        ' in the full path, whatever their case.
        Dim strPath As String = System.Windows.Forms.Application.ExecutablePath.ToLower
        If strPath.Contains("sbs.exe") OrElse _
           strPath.Contains("sbs64.exe") OrElse _
           strPath.Contains("sbs_service.exe") OrElse _
           strPath.Contains("sbs_service64.exe") OrElse _
           strPath.Contains("sbs_core.exe") OrElse _
           strPath.Contains("sbs_core64.exe") Then
            BUSIS = True
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' A session counts as remote when Terminal Services reports a non-blank client name that
    ''' differs from this machine's name. Any failure, including a null buffer that makes Trim
    ''' throw, gives False.
    ''' </summary>
    Public Shared Function IsTerminalServer() As Boolean
        Try
            Dim sLogonServer As String = ""
            Dim nSize As Integer = 0
            Dim ppBuffer As IntPtr = System.IntPtr.Zero

            ' A zero server handle and session id -1 ask about the current server and the current
            ' session.
            WTSQuerySessionInformation(IntPtr.Zero.ToInt32, _
                                       -1, _
                                       WTS_INFO_CLASS.WTSClientName, _
                                       ppBuffer, _
                                       nSize)

            sLogonServer = Marshal.PtrToStringAuto(ppBuffer)
            ' The buffer is allocated by the WTS API, so it is released with WTSFreeMemory once
            ' the string has been copied out.
            WTSFreeMemory(ppBuffer)
            ppBuffer = IntPtr.Zero

            If sLogonServer.Trim <> "" And sLogonServer <> Environment.MachineName Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' True when the primary screen is under 640x480 in either dimension. For example, 480 wide by
    ''' 800 high gives True because the width is under 640. If the screen cannot be read, the result
    ''' is False.
    ''' </summary>
    Public Shared ReadOnly Property IsPalmare() As Boolean
        Get
            Try
                Return Not (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height >= 480 AndAlso System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width >= 640)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Adapts the T-SQL of the regedit queries to the database: 0 is SQL Server and keeps the text,
    ''' 1 is SQLite, where "SELECT TOP n ..." becomes "SELECT ... LIMIT n".
    ''' </summary>
    Public Shared Function ParseSql(ByVal strSql As String, ByVal nTipoDb As Integer) As String
        ' Only type 1 is rewritten. For example, "SELECT TOP 1 re_valprop FROM regedit WHERE ...
        ' ORDER BY re_user DESC" becomes "SELECT re_valprop FROM regedit WHERE ... ORDER BY
        ' re_user DESC LIMIT 1". Text that does not start with SELECT TOP n is returned unchanged.
        If nTipoDb <> 1 Then Return strSql
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(strSql, "^(\s*SELECT\s+)TOP\s+(\d+)\s+", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Not m.Success Then Return strSql
        Return m.Groups(1).Value & strSql.Substring(m.Length) & " LIMIT " & m.Groups(2).Value
    End Function

    ''' <summary>
    ''' A profile that is not a plain connection string is encoded; it is not read here, and the
    ''' error goes to the caller's handler.
    ''' </summary>
    Public Shared Sub Decodifica(ByRef strConn As String)
        ' Always throws, so a profile file that names neither SERVER nor DATA SOURCE ends in the
        ' caller's Catch block.
        Throw New Exception("BN__STD.Decodifica: il profilo è codificato e non può essere letto")
    End Sub

    Public Shared Function SystemName() As String
        Return My.Computer.Info.OSFullName
    End Function

    ''' <summary>
    ''' Returns the stored value, or strDefault when no row matches or an error is handled here. It
    ''' returns "*-*" when the profile file is missing or the connection cannot be opened, and "-1"
    ''' when PrcConn is empty or the mode is 0. A key such as "Prof\Sub" selects profile "Prof" with
    ''' detail "Sub"; without a backslash the detail is "*".
    ''' </summary>
    Public Shared Function GetSettingReg(ByVal strkey1 As String, ByVal strkey2 As String, ByVal strValuename As String, ByVal strDefault As String) As String

        ' This value is returned only by the branch where the table is not used (PrcConn empty or
        ' mode 0).
        Dim strValue As String = "-1"

        Dim softwareName As String = ""

        Dim envNomePC As String = Environment.MachineName
        Dim envNomeUtente As String = Environment.UserName
        Dim prcKey1 As String = strkey1
        Dim prcKey2 As String = strkey2
        Dim prcDetail As String = "*"

        Dim appPath As String = ""


        Dim sqlconn As DbConnection = Nothing
        Dim sqldr As DbDataReader = Nothing
        Dim sqlcmd As DbCommand = Nothing

        Try
            ' The startup path is cached in the shared field on the first call. WebDir, when set,
            ' replaces it as the folder that holds the .cfg file.
            If Application_StartupPath = "" Then
                Application_StartupPath = Application.StartupPath
            End If

            appPath = Application_StartupPath

            Dim intSlash As Integer = prcKey2.IndexOf("\")
            If intSlash > -1 Then
                prcDetail = prcKey2.Substring(intSlash + 1)
                prcKey2 = prcKey2.Substring(0, intSlash)
            End If

            If WebDir <> "" Then
                appPath = WebDir
            End If

            ' The connection string is read once and then reused from PrcConn. When BUSIS is set,
            ' it is read again on every call, except for the "debug" profile and the
            ' "NoCheckTSUsers" value.
            If (PrcConn = "") Or (BUSIS And prcKey2.ToLower <> "debug" And strValuename <> "NoCheckTSUsers") Then
                If (File.Exists(appPath + strSep + prcKey2 + ".cfg")) Then
                    Dim file As System.IO.StreamReader
                    file = New System.IO.StreamReader(appPath + strSep + prcKey2 + ".cfg", System.Text.Encoding.Default)

                    PrcConn = file.ReadToEnd

                    file.Close()
                    file.Dispose()

                    ' Only one trailing CRLF is stripped, so "Server=x;...\r\n" is used as
                    ' "Server=x;...".
                    If PrcConn.Substring(PrcConn.Length - 2) = vbCrLf Then PrcConn = PrcConn.Substring(0, PrcConn.Length - 2)
                    ' The test is case-insensitive and looks for "SERVER" without the "=". A
                    ' string with neither marker is passed to Decodifica, which throws.
                    If PrcConn.ToUpper.IndexOf("SERVER") = -1 And PrcConn.ToUpper.IndexOf("DATA SOURCE") = -1 Then
                        Decodifica(PrcConn)
                    End If

                Else
                    ' A message box is shown only outside the service executable. In every case
                    ' "*-*" tells the caller that no profile was available.
                    If Not IsBis() Then
                        MsgBox("Il profilo '" & appPath + strSep + prcKey2 + ".cfg' non è stato trovato!" & vbCrLf & "Impossibile continuare.", MsgBoxStyle.Critical)
                    End If
                    Return "*-*"
                End If
            End If

            ' Mode 0 skips the database entirely. Any other non-zero mode, including 9, reaches
            ' the table.
            If PrcConn <> "" And GetSettingRegPerUser <> 0 Then

                ' Assigning to the function name sets the result, which is kept if no row is
                ' found.
                GetSettingReg = strDefault

                ' The provider is chosen by "SERVER=". For example, "Data Source=regedit.db"
                ' contains no "SERVER=", so it goes to SQLite. The same test decides the dialect
                ' passed to ParseSql on each query.
                If PrcConn.ToUpper.IndexOf("SERVER=") > -1 Then

                    sqlconn = New SqlClient.SqlConnection(PrcConn)
                    sqlcmd = New SqlClient.SqlCommand()

                Else

                    Dim asmProvider As Assembly = Nothing

                    ' The SQLite types are loaded by reflection from their assemblies,
                    ' Mono.Data.Sqlite on iOS and Android and System.Data.SQLite elsewhere. With
                    ' Option Strict Off, the Object that Activator returns is converted late to
                    ' DbConnection and DbCommand.
                    If IOS Or ANDROID Then
                        asmProvider = Assembly.LoadFrom("Mono.Data.Sqlite.dll")
                        sqlconn = Activator.CreateInstance(asmProvider.GetType("Mono.Data.Sqlite.SqliteConnection", True, True))
                        sqlcmd = Activator.CreateInstance(asmProvider.GetType("Mono.Data.Sqlite.SqliteCommand", True, True))
                    Else
                        asmProvider = Assembly.LoadFrom("System.Data.SQLite.dll")
                        sqlconn = Activator.CreateInstance(asmProvider.GetType("System.Data.SQLite.SQLiteConnection", True, True))
                        sqlcmd = Activator.CreateInstance(asmProvider.GetType("System.Data.SQLite.SQLiteCommand", True, True))
                    End If
                    sqlconn.ConnectionString = PrcConn
                End If


                ' A failure to open is handled here and is not passed on: it shows a message
                ' outside the service executable and returns "*-*".
                Try
                    sqlconn.Open()

                Catch ex As Exception
                    If Not IsBis() Then
                        MsgBox("Si è verificato un errore in fase di collegamento con SQL SERVER. Il server potrebbe essere non raggiungibile, USERNAME o PWD errati, oppure il firewall del PC server blocca le connessioni SQL Server client. " & vbCrLf & vbCrLf & _
                               "Dettaglio errore: " & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                    End If
                    Return "*-*"
                End Try

                sqlcmd.Connection = sqlconn

                ' The loop normally runs once. It repeats only through Continue While, after rows
                ' have been imported from the XML file, so that the SystemInst lookup runs again
                ' on the new rows.
                While True
                    ' Mode 9 means the mode has not been resolved yet. It is read from this PC's
                    ' 'SystemInst' row for the software, under user, profile and detail '*'.
                    If GetSettingRegPerUser = 9 Then
                        sqlcmd.CommandText = ParseSql("SELECT TOP 1 re_valprop FROM regedit " & _
                                                      " WHERE re_pc = '" & Replace(envNomePC, "'", "''") & "'" & _
                                                      " AND re_user = '*' " & _
                                                      " AND re_software = '" & Replace(prcKey1, "'", "''") & "' " & _
                                                      " AND re_profil = '*' " & _
                                                      " AND re_detail = '*' " & _
                                                      " AND re_nomprop = 'SystemInst'" & _
                                                      " ORDER BY re_user DESC", IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1))
                        sqlcmd.Connection = sqlconn
                        sqldr = sqlcmd.ExecuteReader

                        If sqldr.HasRows Then
                            sqldr.Read()
                            ' Val reads the leading number of the text. "2" gives 2, "5" is
                            ' outside 0-2 and is clamped to 1, and "abc" gives 0, which is kept.
                            ' The stored mode applies from the next call on, and this call goes on
                            ' to the lookup below.
                            GetSettingRegPerUser = Val(sqldr("re_valprop").ToString)
                            If GetSettingRegPerUser <> 0 And GetSettingRegPerUser <> 1 And GetSettingRegPerUser <> 2 Then
                                GetSettingRegPerUser = 1
                            End If

                        Else
                            ' When a batch log for this process id exists in Dir, nobody is asked
                            ' anything: the miss is logged and mode 1 is used.
                            If File.Exists(Dir + "\BusNetBatch_" + System.Diagnostics.Process.GetCurrentProcess.Id.ToString + ".log") Then
                                WriteMsgBoxToLog("Error reading ARCPROC table REGEDIT: no record found: " & vbCrLf & _
                                                                            sqlcmd.CommandText & vbCrLf & _
                                                                            " Used default value (1)")
                                GetSettingRegPerUser = 1
                            Else
                                ' Outside batch runs, if a '<PC>_<profile>.xml' export sits in the
                                ' startup folder, the user may load it. The default button is No.
                                If File.Exists(Application_StartupPath + strSep + envNomePC + "_" + prcKey2 + ".xml") Then
                                    If MessageBox.Show("Non è stato trovato nessun profilo con NOME_PC e PROFILO uquale a quello impostato: lo carico dal file '" & _
                                                       Application_StartupPath & strSep & envNomePC & "_" & prcKey2 & ".xml' (actkey compresa)?", "", _
                                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then


                                        MsgBox("Error reading ARCPROC table REGEDIT: no record found: " & vbCrLf & _
                                                                                    sqlcmd.CommandText & vbCrLf & _
                                                                                    " Used default value (1)", MsgBoxStyle.Exclamation, "Business NET")
                                        GetSettingRegPerUser = 1
                                        ' The reader is closed before Exit While, because the
                                        ' Close after the If block is skipped on this path.
                                        sqldr.Close()
                                        Exit While
                                    End If

                                    ' The reader must be closed before the same connection runs
                                    ' the INSERT statements.
                                    sqldr.Close()

                                    Dim dt As New DataTable
                                    ' Each row of the file must expose the seven re_* columns read
                                    ' below. Each row becomes one INSERT, with quotes doubled.
                                    dt.ReadXml(Application_StartupPath + strSep + envNomePC + "_" + prcKey2 + ".xml")
                                    For Each dr As DataRow In dt.Rows
                                        sqlcmd.CommandText = ParseSql("INSERT INTO regedit (re_pc, re_user, re_software, re_profil, re_detail, re_nomprop, re_valprop) VALUES ('" & Replace(dr("re_pc").ToString(), "'", "''") & "'" & _
                                            ", '" & Replace(dr("re_user").ToString(), "'", "''") & "'" & _
                                            ", '" & Replace(dr("re_software").ToString(), "'", "''") & "'" & _
                                            ", '" & Replace(dr("re_profil").ToString(), "'", "''") & "'" & _
                                            ", '" & Replace(dr("re_detail").ToString(), "'", "''") & "'" & _
                                            ", '" & Replace(dr("re_nomprop").ToString(), "'", "''") & "'" & _
                                            ", '" & Replace(dr("re_valprop").ToString(), "'", "''") & "')", IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1))

                                        sqlcmd.ExecuteNonQuery()
                                    Next
                                    ' Continue While skips the Close at the end of the If block,
                                    ' which is fine because the reader was closed above. The
                                    ' SystemInst query is then repeated against the imported rows.
                                    Continue While
                                Else
                                    MsgBox("Error reading ARCPROC table REGEDIT: no record found: " & vbCrLf & _
                                                                                    sqlcmd.CommandText & vbCrLf & _
                                                                                    " Used default value (1)", MsgBoxStyle.Exclamation, "Business NET")
                                    GetSettingRegPerUser = 1
                                End If
                            End If
                        End If

                        sqldr.Close()
                    End If
                    Exit While
                End While

                ' In mode 2, rows are keyed by the Windows user name; in any other mode they are
                ' keyed by '*'. Every literal has its single quotes doubled before it is embedded
                ' in the SQL text.
                sqlcmd.CommandText = ParseSql("SELECT TOP 1 re_valprop FROM regedit " & _
                                              " WHERE re_pc = '" & Replace(envNomePC, "'", "''") & "'" & _
                                              " AND re_user = '" & Replace(IIf(Not GetSettingRegPerUser = 2, "*", envNomeUtente).ToString, "'", "''") & "'" & _
                                              " AND re_software = '" & Replace(prcKey1, "'", "''") & "' " & _
                                              " AND re_profil = '" & Replace(prcKey2, "'", "''") & "' " & _
                                              " AND re_detail = '" & Replace(prcDetail, "'", "''") & "' " & _
                                              " AND re_nomprop = '" & Replace(strValuename, "'", "''") & "'" & _
                                              " ORDER BY re_user DESC", IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1))
                sqlcmd.Connection = sqlconn
                sqldr = sqlcmd.ExecuteReader

                If sqldr.HasRows Then
                    sqldr.Read()
                    ' When a row exists, its value is returned as stored, even if it is an empty
                    ' string. Otherwise strDefault, set above, is returned.
                    GetSettingReg = sqldr("re_valprop").ToString
                End If

                sqldr.Close()
                sqlconn.Close()

                Return GetSettingReg

            Else

                Return strValue
            End If

        Catch ex As Exception
            ' exception handler
            If sqldr IsNot Nothing Then sqldr.Close()
            ' Both objects are closed if they were created. Where the error happened decides which
            ' ones exist.
            If sqlconn IsNot Nothing Then sqlconn.Close()
            ' With a batch log present, the error is only logged. Web, mobile and service hosts
            ' get the exception rethrown. Desktop runs get a message box. In the log and
            ' message-box cases, strDefault is returned.
            If File.Exists(Dir + "\BusNetBatch_" + System.Diagnostics.Process.GetCurrentProcess.Id.ToString + ".log") Then
                WriteMsgBoxToLog("Error reading Windows registry (System " & IIf(softwareName <> "", "64", "32").ToString & " bit)" & vbCrLf & _
                "Error: " & ex.ToString)
            Else
                If IsWebApp() Or IOS Or ANDROID Or IsBis() Then
                    Throw ex
                Else
                    MsgBox("Error reading Windows registry (System " & IIf(softwareName <> "", "64", "32").ToString & " bit)" & vbCrLf & _
                       "Error: " & ex.ToString, MsgBoxStyle.Exclamation, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
                End If
            End If

            Return strDefault
        End Try
    End Function


    ''' <summary>
    ''' Writes one value for this PC, using the same profile, detail and user keying as
    ''' GetSettingReg. Nothing is written when PrcConn is empty or the mode is 0. Errors, including
    ''' a missing .cfg file or a failed connection, are logged or shown by the Catch block here and
    ''' are not passed to the caller.
    ''' </summary>
    Public Shared Sub SaveSettingReg(ByVal strkey1 As String, ByVal strkey2 As String, ByVal strValueName As String, ByVal strValue As String)

        Dim envNomePC As String = Environment.MachineName
        Dim envNomeUtente As String = Environment.UserName
        Dim prcKey1 As String = strkey1
        Dim prcKey2 As String = strkey2
        Dim prcDetail As String = "*"
        ' Unlike GetSettingReg, this uses the cached startup path as it stands, so the path is
        ' empty until something has filled Application_StartupPath, unless WebDir is set.
        Dim appPath As String = Application_StartupPath

        Dim sqlconn As DbConnection = Nothing
        Dim sqldr As DbDataReader = Nothing
        Dim sqlcmd As DbCommand = Nothing

        Try

            Dim intSlash As Integer = prcKey2.IndexOf("\")
            If intSlash > -1 Then
                prcDetail = prcKey2.Substring(intSlash + 1)
                prcKey2 = prcKey2.Substring(0, intSlash)
            End If

            If WebDir <> "" Then
                appPath = WebDir
            End If

            ' Uses the same reload rule as GetSettingReg, but a missing profile file raises an
            ' exception instead of returning a marker.
            If (PrcConn = "") Or (BUSIS And prcKey2.ToLower <> "debug" And strValueName <> "NoCheckTSUsers") Then
                If (File.Exists(appPath + strSep + prcKey2 + ".cfg")) Then
                    Dim file As System.IO.StreamReader
                    file = New System.IO.StreamReader(appPath + strSep + prcKey2 + ".cfg", System.Text.Encoding.Default)

                    PrcConn = file.ReadToEnd

                    file.Close()
                    file.Dispose()

                    If PrcConn.Substring(PrcConn.Length - 2) = vbCrLf Then PrcConn = PrcConn.Substring(0, PrcConn.Length - 2)
                    If PrcConn.ToUpper.IndexOf("SERVER") = -1 And PrcConn.ToUpper.IndexOf("DATA SOURCE") = -1 Then
                        Decodifica(PrcConn)
                    End If
                Else
                    Throw New Exception("BN__STD.SaveSettingReg: File '" & appPath + strSep + prcKey2 + ".cfg' non found!")
                End If
            End If


            If PrcConn <> "" And GetSettingRegPerUser <> 0 Then

                If PrcConn.ToUpper.IndexOf("SERVER=") > -1 Then
                    sqlconn = New SqlClient.SqlConnection(PrcConn)
                    sqlcmd = New SqlClient.SqlCommand()
                Else
                    Dim asmProvider As Reflection.Assembly = Nothing

                    If IOS Or ANDROID Then
                        asmProvider = Assembly.LoadFrom("Mono.Data.Sqlite.dll")
                        sqlconn = Activator.CreateInstance(asmProvider.GetType("Mono.Data.Sqlite.SqliteConnection", True, True))
                        sqlcmd = Activator.CreateInstance(asmProvider.GetType("Mono.Data.Sqlite.SqliteCommand", True, True))
                    Else
                        asmProvider = Assembly.LoadFrom("System.Data.SQLite.dll")
                        sqlconn = Activator.CreateInstance(asmProvider.GetType("System.Data.SQLite.SQLiteConnection", True, True))
                        sqlcmd = Activator.CreateInstance(asmProvider.GetType("System.Data.SQLite.SQLiteCommand", True, True))
                    End If
                    sqlconn.ConnectionString = PrcConn
                End If

                Try
                    sqlconn.Open()
                Catch ex As Exception
                    ' The open failure is wrapped with the provider's details and handled by the
                    ' outer Catch below.
                    Throw New Exception(vbCrLf + "BN__STD.SaveSettingReg: Si è verificato un errore in fase di collegamento con SQL SERVER. Il server potrebbe essere non raggiungibile, USERNAME o PWD errati, oppure il firewall del PC server blocca le connessioni SQL Server client. " & vbCrLf & vbCrLf & _
                                           "Dettaglio errore: " + ex.ToString())
                End Try

                sqlcmd.Connection = sqlconn

                ' Resolves mode 9 as GetSettingReg does, but without offering the XML import. When
                ' no row is found it falls back to mode 1, after logging the miss or showing it.
                If GetSettingRegPerUser = 9 Then
                    sqlcmd.CommandText = ParseSql("SELECT TOP 1 re_valprop FROM regedit " & _
                                                  " WHERE re_pc = '" & Replace(envNomePC, "'", "''") & "'" & _
                                                  " AND re_user = '*' " & _
                                                  " AND re_software = '" & Replace(prcKey1, "'", "''") & "' " & _
                                                  " AND re_profil = '*' " & _
                                                  " AND re_detail = '*' " & _
                                                  " AND re_nomprop = 'SystemInst'" & _
                                                  " ORDER BY re_user DESC", IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1))
                    sqlcmd.Connection = sqlconn
                    sqldr = sqlcmd.ExecuteReader

                    If sqldr.HasRows Then
                        sqldr.Read()
                        GetSettingRegPerUser = Val(sqldr("re_valprop").ToString)
                        If GetSettingRegPerUser <> 0 And GetSettingRegPerUser <> 1 And GetSettingRegPerUser <> 2 Then
                            GetSettingRegPerUser = 1
                        End If
                    Else
                        If File.Exists(Dir + "\BusNetBatch_" + System.Diagnostics.Process.GetCurrentProcess.Id.ToString + ".log") Then
                            WriteMsgBoxToLog("Error reading ARCPROC.REGEDIT: no record found: " + sqlcmd.CommandText + " - Used default value (1)")
                        Else
                            MsgBox("Error reading ARCPROC.REGEDIT: no record found: " & vbCrLf & _
                                                                                sqlcmd.CommandText & vbCrLf & _
                                                                                " Used default value (1)", MsgBoxStyle.Exclamation, "Business NET")
                        End If

                        GetSettingRegPerUser = 1
                    End If

                    sqldr.Close()

                End If

                ' Any earlier row with the same key is deleted, so that after the INSERT the key
                ' holds only the new value. The user column follows the mode: the user name in
                ' mode 2, '*' otherwise.
                sqlcmd.CommandText = ParseSql("DELETE FROM regedit " & _
                                              " WHERE re_pc = '" & Replace(System.Environment.MachineName, "'", "''") & "'" & _
                                              " AND re_user = '" & Replace(IIf(Not GetSettingRegPerUser = 2, "*", envNomeUtente).ToString, "'", "''") & "'" & _
                                              " AND re_software = '" & Replace(prcKey1, "'", "''") & "' " & _
                                              " AND re_profil = '" & Replace(prcKey2, "'", "''") & "' " & _
                                              " AND re_detail = '" & Replace(prcDetail, "'", "''") & "' " & _
                                              " AND re_nomprop = '" & Replace(strValueName, "'", "''") & "' ", IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1))

                sqlcmd.ExecuteNonQuery()

                sqlcmd.CommandText = ParseSql("INSERT INTO regedit (re_pc, re_user, re_software, re_profil, re_detail, re_nomprop, re_valprop) VALUES ('" & Replace(System.Environment.MachineName, "'", "''") & "'" & _
                    ", '" & Replace(IIf(Not GetSettingRegPerUser = 2, "*", envNomeUtente).ToString, "'", "''") & "'" & _
                    ", '" & Replace(prcKey1, "'", "''") & "'" & _
                    ",  '" & Replace(prcKey2, "'", "''") & "'" & _
                    ", '" & Replace(prcDetail, "'", "''") & "'" & _
                    ", '" & Replace(strValueName, "'", "''") & "'" & _
                    ", '" & Replace(strValue, "'", "''") & "')", IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1))
                sqlcmd.ExecuteNonQuery()

                sqlconn.Close()

            End If

        Catch ex As Exception
            ' exception handler
            If sqlconn IsNot Nothing Then sqlconn.Close()

            ' Errors are logged when a batch log for this process exists and shown in a message
            ' box otherwise. They are never rethrown, so the caller cannot tell whether the write
            ' succeeded.
            If File.Exists(Dir + "\BusNetBatch_" + System.Diagnostics.Process.GetCurrentProcess.Id.ToString + ".log") Then
                WriteMsgBoxToLog("Error writing Windows registry" & vbCrLf & _
                                 "Error: " & ex.ToString)
            Else
                MsgBox("Error writing Windows registry" & vbCrLf & _
                       "Error: " & ex.ToString, MsgBoxStyle.Exclamation, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
            End If
        End Try

    End Sub

End Class
