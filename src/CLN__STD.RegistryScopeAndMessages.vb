' Switches this machine's settings registry between machine-wide and per-user scope, and
' translates program messages through per-language text files. SettingRegChange takes its
' connection string from the shared PrcConn, loading it once from the profile's .cfg file. It
' picks SqlClient or an SQLite provider loaded at run time, and caches the current scope in the
' shared GetSettingRegPerUser. It then moves the profile's rows of the regedit table from one
' scope to the other inside a single transaction. TraduciMessaggio looks up a message id in a text
' file, fills the translation's placeholders from the caller's text, and appends unknown ids so
' they can be translated later.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Public Class CLN__STD

    '/* 
    '    Name: SettingRegChange
    '    Description: Switch from "local" to "global" settings registry according the system
    '    Parameters: Program, profile, is user's configuration
    '    Remarks: Settings registry is on global database
    '*/
    Public Shared Function SettingRegChange(ByVal strSoftware As String, ByVal strProfilo As String, ByVal baUtente As Boolean) As Boolean
        Dim strMachineName As String = System.Environment.MachineName
        ' Single quotes are doubled so user, software and profile values can sit inside the SQL
        ' string literals built below.
        Dim strCurrentUser As String = Replace(System.Environment.UserName, "'", "''")
        Dim strSoftwareSql As String = Replace(strSoftware, "'", "''")
        Dim strProfiloSql As String = Replace(strProfilo, "'", "''")
        Dim strAppPath As String = Application_StartupPath
        Dim cmdSQL As DbCommand = Nothing
        Dim cnSetting As DbConnection = Nothing
        Dim objRead As DbDataReader = Nothing
        Dim trnSetting As DbTransaction = Nothing

        Try
            ' A non-empty WebDir replaces the startup path as the folder that holds the .cfg file.
            If WebDir <> "" Then
                strAppPath = WebDir
            End If
            If PrcConn = "" Then
                ' The connection string is read only when PrcConn is still empty, so one
                ' successful read serves every later call in the process.
                If System.IO.File.Exists(strAppPath & strSep & strProfilo & ".cfg") Then
                    'leggo la connessione sql x leggere il valore di re_valprop (dal file conn)
                    Dim objStreamReader As New System.IO.StreamReader((strAppPath & strSep & strProfilo & ".cfg"), System.Text.Encoding.Default)
                    PrcConn = objStreamReader.ReadToEnd
                    objStreamReader.Close()
                    objStreamReader.Dispose()
                    ' A trailing CRLF is dropped so it does not become part of the connection
                    ' string.
                    If PrcConn.Substring(PrcConn.Length - 2) = vbCrLf Then
                        PrcConn = PrcConn.Substring(0, PrcConn.Length - 2)
                    End If
                    ' Text containing neither SERVER nor DATA SOURCE is passed to Decodifica
                    ' before it is used.
                    If PrcConn.ToUpper.IndexOf("SERVER") = -1 And PrcConn.ToUpper.IndexOf("DATA SOURCE") = -1 Then
                        Decodifica(PrcConn)
                    End If
                Else
                    Throw New System.Exception("BN__STD.SaveSettingReg: File '" & strAppPath & strSep & strProfilo & ".cfg' non found!")
                End If
            End If

            ' SqlClient is chosen only when the text has "SERVER="; any other string, including
            ' one with just "DATA SOURCE", goes to an SQLite provider.
            If PrcConn.ToUpper.IndexOf("SERVER=") > -1 Then
                cnSetting = New SqlConnection(PrcConn)
                cmdSQL = New SqlCommand
            Else
                Dim asmProvider As System.Reflection.Assembly = Nothing
                If IOS Or ANDROID Then
                    'carico dinamicamente il provider mono
                    asmProvider = System.Reflection.Assembly.LoadFrom("Mono.Data.Sqlite.dll")
                    ' Reflection builds the objects with no arguments, so the connection string is
                    ' assigned afterwards, as done below for both SQLite branches.
                    cnSetting = Activator.CreateInstance(asmProvider.GetType("Mono.Data.Sqlite.SqliteConnection", True, True))
                    cmdSQL = Activator.CreateInstance(asmProvider.GetType("Mono.Data.Sqlite.SqliteCommand", True, True))
                Else
                    'carico dinamicamente il provider
                    asmProvider = System.Reflection.Assembly.LoadFrom("System.Data.SQLite.dll")
                    cnSetting = Activator.CreateInstance(asmProvider.GetType("System.Data.SQLite.SQLiteConnection", True, True))
                    cmdSQL = Activator.CreateInstance(asmProvider.GetType("System.Data.SQLite.SQLiteCommand", True, True))
                End If
                cnSetting.ConnectionString = PrcConn
            End If
            Try
                cnSetting.Open()
            Catch ex As Exception
                Throw New System.Exception(vbCrLf & _
                    "BN__STD.SettingRegChange: Si è verificato un errore in fase di collegamento con SQL SERVER. Il server potrebbe essere non raggiungibile, USERNAME o PWD errati, oppure il firewall del PC server blocca le connessioni SQL Server client. " & vbCrLf & vbCrLf & _
                    "Dettaglio errore: " & ex.ToString)
            End Try

            cmdSQL.Connection = cnSetting

            ' The value 9 triggers a database read; after this block the cache holds 0, 1 or 2, so
            ' later calls skip the query.
            If GetSettingRegPerUser = 9 Then
                cmdSQL.CommandText = ParseSql("SELECT TOP 1 re_valprop FROM regedit " & _
                    " WHERE re_pc = '" & strMachineName & "' AND re_user = '*' " & _
                    " AND re_software = '" & strSoftwareSql & "' " & _
                    " AND re_profil = '*' " & _
                    " AND re_detail = '*' " & _
                    " AND re_nomprop = 'SystemInst' ORDER BY re_user DESC", CInt(IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1)))
                cmdSQL.Connection = cnSetting
                objRead = cmdSQL.ExecuteReader
                If objRead.HasRows Then
                    objRead.Read()
                    ' A missing SystemInst row, or any value other than 0, 1 or 2, makes the scope
                    ' 1.
                    GetSettingRegPerUser = Val(objRead("re_valprop").ToString)
                    If GetSettingRegPerUser <> 0 And GetSettingRegPerUser <> 1 And GetSettingRegPerUser <> 2 Then
                        GetSettingRegPerUser = 1
                    End If
                Else
                    GetSettingRegPerUser = 1
                End If
                objRead.Close()
            End If

            ' If the settings are already in the requested scope (2 = per-user, 1 = machine-wide),
            ' it closes the connection and returns True without writing anything.
            If GetSettingRegPerUser = 2 And baUtente Then cnSetting.Close() : Return True
            If GetSettingRegPerUser = 1 And Not baUtente Then cnSetting.Close() : Return True
            If GetSettingRegPerUser = 0 Then Throw New System.Exception(vbCrLf & "BN__STD.SettingRegChange: Non è possibile cambiare tipo di installazione di Business perchè il registro non è contenuto in Arcproc")

            ' All four statements below run in one transaction, so a failure leaves both scopes as
            ' they were.
            trnSetting = cnSetting.BeginTransaction
            cmdSQL.Transaction = trnSetting

            ' The rows already in the target scope are deleted first so the copy below does not
            ' duplicate them. For example, with baUtente True for user U, U's rows are removed,
            ' the '*' rows are copied under U, and SystemInst becomes 2.
            cmdSQL.CommandText = ParseSql("DELETE FROM regedit " & _
                " WHERE re_pc = '" & System.Environment.MachineName & _
                "' AND re_user = '" & IIf(Not baUtente, "*", strCurrentUser).ToString & _
                "' AND re_software = '" & strSoftwareSql & "' " & _
                " AND re_profil = '" & strProfiloSql & "'", CInt(IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1)))
            cmdSQL.ExecuteNonQuery()

            ' Rows are copied from the source scope into the target scope, keeping every column
            ' except re_user.
            cmdSQL.CommandText = ParseSql("INSERT INTO regedit (re_pc, re_user, re_software, re_profil, " & _
                " re_detail, re_nomprop, re_valprop) " & _
                " SELECT re_pc, '" & IIf(Not baUtente, "*", strCurrentUser).ToString & "', re_software, re_profil, " & _
                " re_detail, re_nomprop, re_valprop FROM regedit " & _
                " WHERE re_pc = '" & System.Environment.MachineName & _
                "' AND re_user = '" & IIf(baUtente, "*", strCurrentUser).ToString & _
                "' AND re_software = '" & strSoftwareSql & "' " & _
                " AND re_profil = '" & strProfiloSql & "'", CInt(IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1)))
            cmdSQL.ExecuteNonQuery()

            ' The machine-wide SystemInst flag, stored with re_profil '*', records the new scope
            ' as 2 for per-user or 1 for machine-wide.
            cmdSQL.CommandText = ParseSql("UPDATE regedit SET re_valprop = '" & IIf(baUtente, "2", "1").ToString & _
                        "' WHERE re_pc = '" & System.Environment.MachineName & "' AND re_user = '*'" & _
                        " AND re_software = '" & strSoftwareSql & "' " & _
                        " AND re_profil = '*' AND re_nomprop = 'SystemInst'", CInt(IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1)))
            cmdSQL.ExecuteNonQuery()

            ' cancello registro locale
            cmdSQL.CommandText = ParseSql("DELETE FROM regedit " & _
                " WHERE re_pc = '" & System.Environment.MachineName & _
                "' AND re_user = '" & IIf(baUtente, "*", strCurrentUser).ToString & _
                "' AND re_software = '" & strSoftwareSql & "' " & _
                " AND re_profil = '" & strProfiloSql & "'", CInt(IIf(PrcConn.ToUpper.IndexOf("SERVER=") > -1, 0, 1)))
            cmdSQL.ExecuteNonQuery()

            'Commit del salvataggio
            trnSetting.Commit()

            cnSetting.Close()
            ' The cache is updated only after the commit, so it matches what the database holds.
            If baUtente Then
                GetSettingRegPerUser = 2
            Else
                GetSettingRegPerUser = 1
            End If
            SettingRegChange = True
        Catch ex As Exception
            ' The rollback runs only when the connection is still open and the transaction has
            ' already begun.
            If cnSetting IsNot Nothing AndAlso cnSetting.State = ConnectionState.Open Then
                If Not trnSetting Is Nothing Then
                    trnSetting.Rollback()
                End If
                cnSetting.Close()
            End If
            ' When a batch log named with this process id exists in Dir, the error goes to that
            ' log instead of a message box.
            If System.IO.File.Exists(Dir & Chr(92) & "BusNetBatch_" & (Process.GetCurrentProcess.Id).ToString & ".log") Then
                WriteMsgBoxToLog("Error writing Windows registry" & vbCrLf & "Error: " & ex.ToString)
            Else
                MsgBox("Error writing Windows registry" & vbCrLf & "Error: " & ex.ToString, MsgBoxStyle.Exclamation, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
            End If
            SettingRegChange = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the translated text for lMsgId. Pipe-delimited values in strMsg fill the
    ''' translation's pipe-delimited placeholders in order, and an unknown id is appended to the
    ''' file. For example, with strMsg "File |a.txt| missing" and the entry "12: Il file |x|
    ''' manca*-*", the result is "Il file a.txt manca".
    ''' </summary>
    Public Shared Function TraduciMessaggio(ByVal strProgram As String, ByVal strDir As String, ByVal strLingua As String, ByVal lMsgId As Long, ByVal strMsg As String) As String
        Dim nTmp As Integer
        Dim nEnd As Integer

        Try

            Dim strFileName As String
            Dim objStreamReader As StreamReader
            Dim objStreamWriter As StreamWriter

            Dim strAllDoc As String = ""
            Dim nPos As Integer
            Dim strReadMsg As String = ""
            Dim nSepPos As Integer

            ' strDir is joined without a separator, so it must end with one. For example, "msg\"
            ' with App and EN gives "msg\App_EN.int".
            strFileName = strDir & strProgram & "_" & strLingua & ".int"

            If File.Exists(strFileName) Then

                objStreamReader = New StreamReader(strFileName)
                strAllDoc = objStreamReader.ReadToEnd
                objStreamReader.Close()

                ' The id counts only at the start of the file or after an entry's *-*, so 1 does
                ' not match inside 11 or 21.
                Dim mId As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(strAllDoc, "(^|\*-\*)\s*" & lMsgId.ToString & ":")
                nPos = IIf(mId.Success, mId.Index, -1)

                If nPos > -1 Then
                    ' The text starts after the id's colon and ends at the next *-* or at the end
                    ' of the file. It is trimmed of surrounding whitespace.
                    nPos = strAllDoc.IndexOf(":", nPos) + 1
                    nSepPos = strAllDoc.IndexOf("*-*", nPos)
                    If nSepPos = -1 Then
                        nSepPos = strAllDoc.Length
                    End If
                    strReadMsg = strAllDoc.Substring(nPos, nSepPos - nPos).Trim

                    nPos = strMsg.IndexOf("|")
                    ' Each pass takes the next pair of pipes in strMsg and places its inner text
                    ' over the first pipe pair still left in the translation. Because the
                    ' replacement removes those pipes, the following pass reaches the next
                    ' placeholder. Values beyond the translation's placeholders are ignored.
                    While nPos > -1

                        nSepPos = strMsg.IndexOf("|", nPos + 1)
                        If nSepPos = -1 Then
                            Exit While
                        End If

                        nTmp = strReadMsg.IndexOf("|")
                        If nTmp > -1 Then

                            nEnd = strReadMsg.IndexOf("|", nTmp + 1)
                            If nEnd = strReadMsg.Length - 1 Then
                                strReadMsg = strReadMsg.Substring(0, nTmp) & strMsg.Substring(nPos + 1, nSepPos - (nPos + 1))
                            Else
                                strReadMsg = strReadMsg.Substring(0, nTmp) & strMsg.Substring(nPos + 1, nSepPos - (nPos + 1)) & strReadMsg.Substring(nEnd + 1)
                            End If

                        End If

                        nPos = strMsg.IndexOf("|", nSepPos + 1)

                    End While

                    TraduciMessaggio = strReadMsg

                Else
                    ' The unknown id is appended in the same "id:text*-*" form the lookup parses,
                    ' with its pipes kept, while the caller gets the text with pipes removed.
                    objStreamWriter = New StreamWriter(strFileName, True)
                    objStreamWriter.WriteLine(lMsgId.ToString & ":" & strMsg & "*-*")
                    objStreamWriter.Flush()
                    objStreamWriter.Close()
                    TraduciMessaggio = strMsg.Replace("|", "")
                End If

            Else
                ' When the file does not exist, its folder is created if needed, and the file is
                ' started with this message as its first entry.
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If
                objStreamWriter = New StreamWriter(strFileName)
                objStreamWriter.WriteLine(lMsgId.ToString & ":" & strMsg & "*-*")
                objStreamWriter.Flush()
                objStreamWriter.Close()
                TraduciMessaggio = strMsg.Replace("|", "")
            End If

        Catch ex As Exception
            If System.IO.File.Exists(Dir & Chr(92) & "BusNetBatch_" & (Process.GetCurrentProcess.Id).ToString & ".log") Then
                WriteMsgBoxToLog("Error during translate message" & vbCrLf & "Error: " & ex.Message)
            Else
                MsgBox("Error during translate message" & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
            End If
            ' On any failure the caller still gets the original text, with its pipes removed.
            TraduciMessaggio = strMsg.Replace("|", "")

        End Try

    End Function


End Class
