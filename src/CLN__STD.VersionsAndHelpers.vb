' Collects version and customization details for the assembly behind a child form, and supplies
' shared helpers for rounding, month-end dates, row copying, value comparison, hashing and
' logging. GetFileVersion builds a text report in strMsg from the file versions of the form's
' assembly and its sibling files. It then checks the assembly name against two map files under the
' server directory to flag a customization. Unless bCustom is set, it also appends the recursive
' reference list built by GetReference. CopiaDatarow and ValoriUguali report errors through
' WriteMsgBoxToLog when the per-process log file already exists, and through a message box
' otherwise.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Runtime.Remoting
Imports System.Security.Cryptography
Imports System.Reflection
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraPivotGrid.PivotGridControl
Imports System.Windows.Forms.ToolStripItem
#End Region
Partial Public Class CLN__STD

    ''' <summary>
    ''' Returns True as soon as any customization marker is found (script, non-standard name prefix,
    ''' or a map file match); with bCustom set it returns at the first marker. frmChild is
    ''' late-bound, so Text, ToString and oScript are resolved at run time. strMsg is overwritten
    ''' with the report.
    ''' </summary>
    Public Shared Function GetFileVersion(ByVal bCustom As Boolean, ByVal frmChild As Object, ByVal strServerDir As String, ByRef strMsg As String) As Boolean
        Dim strFile As String = ""
        Dim i As Integer
        Dim strTmpDir As String = ""
        Dim strFileFull As String = ""
        Dim strVersionFull As String = ""
        Dim strFileBas As String = ""
        Dim strVersionBas As String = ""
        Dim arStr As New ArrayList

        Dim strTmp As String = ""
        Dim strFrm As String = ""
        Dim bPers As Boolean = False
        Try
            strFrm = frmChild.GetType.Assembly.GetName.Name
            If frmChild.GetType.Assembly.Location = "" Then
                '................... Se l'assembly location è vuoto allora è una classe figlia di un Form presente su client
                strFrm = frmChild.GetType.BaseType.Assembly.GetName.Name
            End If
            ' An empty Location falls back to the base type's assembly path, matching the same
            ' fallback used for strFrm above.
            strFile = frmChild.GetType.Assembly.Location
            If strFile = "" Then strFile = frmChild.GetType.BaseType.Assembly.Location
            If File.Exists(strFile) Then
                strVersionFull = FileVersionInfo.GetVersionInfo(strFile).FileVersion
            Else
                strVersionFull = ""
            End If

            strMsg = ""
            Try
                strMsg = frmChild.Text
                If strMsg.IndexOf(" <") > -1 Then strMsg = strMsg.Substring(0, strMsg.IndexOf(" <"))
                ' Form.ToString returns the type name followed by a comma and the caption, so
                ' cutting at the first comma keeps only the type name. Any failure here is
                ' swallowed, leaving strMsg holding just the title or nothing.
                strMsg = "Programma: '" & strMsg & "' (Form " & frmChild.ToString.Substring(0, frmChild.ToString.IndexOf(",")).Trim & ")" & vbCrLf & strFile & " - Ver. " & strVersionFull & vbCrLf
            Catch
            End Try
            ' Every occurrence of the assembly name in the full path is replaced. For example,
            ' strFrm "BN0001" turns ...\BN0001.DLL into ...\BE0001.DLL. A name shorter than two
            ' characters makes Substring throw, and the outer Catch rethrows it.
            strFileFull = strFile.Replace(strFrm, "BE" & strFrm.Substring(2))
            If File.Exists(strFileFull) Then
                strVersionFull = FileVersionInfo.GetVersionInfo(strFileFull).FileVersion
            Else
                strFileFull = ""
            End If
            If strFileFull <> "" Then
                strMsg = strMsg & strFileFull & " - Ver. " & strVersionFull & vbCrLf
            End If
            ' The "BD" variant is tried first; if it is missing, a file named BD__BASE in the same
            ' place is tried. If neither exists, strVersionBas stays empty and nothing is added to
            ' the report.
            strFileBas = strFile.Replace(strFrm, "BD" & strFrm.Substring(2))
            If File.Exists(strFileBas) Then
                strVersionBas = FileVersionInfo.GetVersionInfo(strFileBas).FileVersion
            Else
                strFileBas = strFile.Replace(strFrm, "BD__BASE")
                If File.Exists(strFileBas) Then
                    strVersionBas = FileVersionInfo.GetVersionInfo(strFileBas).FileVersion
                Else
                    strVersionBas = ""
                End If
            End If
            If strVersionBas <> "" Then
                strMsg = strMsg & strFileBas & " - Ver. " & strVersionBas & vbCrLf & vbCrLf
            End If
            ' Characters are trimmed from the end until strSep is reached, leaving the directory
            ' with its trailing separator, which GetReference concatenates names onto. With no
            ' path, bCustom is forced on so the reference walk is skipped.
            strTmpDir = strFile
            If strTmpDir <> "" Then
                Do While strTmpDir.Substring(strTmpDir.Length - 1) <> strSep
                    strTmpDir = strTmpDir.Substring(0, strTmpDir.Length - 1)
                Loop
            Else
                bCustom = True
            End If
            ' Reduces the path to the upper-case bare name, e.g. C:\APP\BN0001.DLL becomes BN0001;
            ' every later comparison uses this value.
            strFile = strFile.ToUpper.Substring(strTmpDir.Length).Replace(".DLL", "")
            ' Left padding keeps Substring in range when the path was cleared to an empty string;
            ' Trim then leaves an empty name.
            strFileFull = strFileFull.PadLeft(strTmpDir.Length + 5).ToUpper.Substring(strTmpDir.Length).Replace(".DLL", "").Trim
            strFileBas = strFileBas.PadLeft(strTmpDir.Length + 5).ToUpper.Substring(strTmpDir.Length).Replace(".DLL", "").Trim
            Try
                ' If the object has no oScript member, the late-bound access throws and the empty
                ' Catch ignores it.
                If frmChild.oScript IsNot Nothing Then
                    strMsg = strMsg & "PERSONALIZZAZIONE: SCRIPT" & vbCrLf
                    bPers = True
                    '.....Esco dalla procedura perchè non mi interessa isolare tutte le DLLBus.net che sono state chiamate nel programma per verificarne la personalizzazione
                    If bCustom Then GoTo OutFnc
                End If
            Catch

            End Try
            ' Names starting with BN, BE or BD count as standard; any other prefix of a name
            ' longer than two characters is reported as a customization.
            If strFile.Length > 2 Then
                Select Case strFile.Substring(0, 2).ToUpper
                    Case "BN", "BE", "BD"

                    Case Else
                        strMsg = strMsg & "PERSONALIZZAZIONE: " & strFile & vbCrLf
                        bPers = True
                        '.....Esco dalla procedura perchè non mi interessa isolare tutte le DLLBus.net che sono state chiamate nel programma per verificarne la personalizzazione
                        If bCustom Then GoTo OutFnc
                End Select
            End If
            Try
                ' In DLLMAP.INI, lines containing "*" are matched only on their second "|" field,
                ' and "*" lines without "|" are ignored. Other lines are matched as a whole. A
                ' missing file, or a name longer than 52 characters that makes Substring throw,
                ' ends the scan silently.
                Using objSR As New StreamReader(strServerDir & "\script\DLLMAP.INI")
                    Do While Not objSR.EndOfStream
                        strTmp = objSR.ReadLine
                        If strTmp.Contains("*") Then
                            If strTmp.Contains("|") Then
                                ' Padding to 50 lets Substring read strFile.Length - 2 characters
                                ' from short lines. Characters from position 2 onward are compared
                                ' case-insensitively with strFile minus its first two characters, so
                                ' the first two characters of both are ignored.
                                If strTmp.Split("|"c)(1).PadRight(50).Substring(2, strFile.Length - 2).ToUpper = strFile.Substring(2).ToUpper Then
                                    strMsg = strMsg & "PERSONALIZZAZIONE: " & strTmp & vbCrLf
                                    bPers = True
                                    '.....Esco dalla procedura perchè non mi interessa isolare tutte le DLLBus.net che sono state chiamate nel programma per verificarne la personalizzazione
                                    If bCustom Then GoTo OutFnc
                                End If
                            End If
                        Else
                            ' Example: strFile "XY0001" and line "ZZ0001 rest" both give "0001"
                            ' after skipping two characters, so the line is reported as a
                            ' customization.
                            If strTmp.PadRight(50).Substring(2, strFile.Length - 2).ToUpper = strFile.Substring(2).ToUpper Then
                                strMsg = strMsg & "PERSONALIZZAZIONE: " & strTmp & vbCrLf
                                bPers = True
                                '.....Esco dalla procedura perchè non mi interessa isolare tutte le DLLBus.net che sono state chiamate nel programma per verificarne la personalizzazione
                                If bCustom Then GoTo OutFnc
                            End If
                        End If
                    Loop
                End Using
            Catch

            End Try
            Try
                ' DLLMAPEX.INI is optional and uses only the whole-line comparison, so "*" and "|"
                ' have no special meaning here.
                If System.IO.File.Exists(strServerDir & "\script\DLLMAPEX.INI") = True Then
                    Using objSR As New StreamReader(strServerDir & "\script\DLLMAPEX.INI")
                        Do While Not objSR.EndOfStream
                            strTmp = objSR.ReadLine
                            If strTmp.PadRight(50).Substring(2, strFile.Length - 2).ToUpper = strFile.Substring(2).ToUpper Then
                                strMsg = strMsg & "PERSONALIZZAZIONE: " & strTmp & vbCrLf
                                bPers = True
                                '.....Esco dalla procedura perchè non mi interessa isolare tutte le DLLBus.net che sono state chiamate nel programma per verificarne la personalizzazione
                                If bCustom Then GoTo OutFnc
                            End If
                        Loop
                    End Using
                End If
            Catch

            End Try

            ' Without a customization exit, this check still stops the reference listing when
            ' bCustom was passed in or forced by an empty path.
            If bCustom Then GoTo OutFnc

            '............ visualizzo Assemblies referenziato dal Form/programma principale
            strMsg = strMsg & vbCrLf & "INFORMAZIONI AGGIUNTIVE - Referenziato a: " & vbCrLf
            GetReference(strTmpDir, frmChild.GetType.Assembly, arStr)
            ' Sorting puts the recursively gathered entries in alphabetical order regardless of
            ' the order in which they were discovered.
            arStr.Sort()
            For i = 0 To arStr.Count - 1
                strMsg = strMsg & arStr(i).ToString & vbCrLf
            Next

        Catch ex As Exception
            Throw ex
        End Try
' All early exits land here, so the return value reflects only the markers found up to that point.
OutFnc:
        Return bPers
    End Function
    ''' <summary>
    ''' Walks the reference tree recursively. It skips DevExpress and ICSharpCode references and any
    ''' reference without a matching .DLL in strDir, which must end with a separator. The
    ''' arOut.Contains check stops repeated or circular references from being walked again. Each
    ''' listed file is loaded into the process with LoadFrom.
    ''' </summary>
    Public Shared Function GetReference(ByVal strDir As String, ByRef asm As Reflection.Assembly, ByRef arOut As ArrayList) As Boolean
        Dim intContaJ As Integer = 0
        Dim strOut As String = ""
        Dim strTmpVer As String = ""
        Try
            For intContaJ = 0 To asm.GetReferencedAssemblies.Length - 1
                If asm.GetReferencedAssemblies(intContaJ).Name.ToLower.IndexOf("devexpress") = -1 And asm.GetReferencedAssemblies(intContaJ).Name.ToLower.IndexOf("icsharpcode") = -1 Then
                    If File.Exists(strDir & asm.GetReferencedAssemblies(intContaJ).Name & ".DLL") Then
                        Try
                            ' The placeholder is set first so that, if reading the version fails,
                            ' the entry shows "In Memory" instead of a stale version.
                            strTmpVer = "In Memory"
                            strTmpVer = FileVersionInfo.GetVersionInfo(strDir & asm.GetReferencedAssemblies(intContaJ).Name & ".DLL").FileVersion
                        Catch ex As Exception

                        End Try
                        strOut = strDir & asm.GetReferencedAssemblies(intContaJ).Name & ".DLL Ver. " & strTmpVer
                        If Not arOut.Contains(strOut) Then
                            arOut.Add(strOut)
                            Dim asmX As Assembly = Assembly.LoadFrom(strDir & asm.GetReferencedAssemblies(intContaJ).Name & ".DLL")
                            If Not asmX Is Nothing Then GetReference(strDir, asmX, arOut)
                        End If
                    End If
                End If
            Next intContaJ
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Appends a timestamped entry followed by a separator block. A file larger than 500000 bytes
    ''' is deleted first, so the log starts again. An empty file name writes nothing, and any I/O
    ''' error is ignored.
    ''' </summary>
    Private Shared Sub WriteErrorFile(ByVal strNomeFileLog As String, ByVal strError As String)
        Dim wrStream As StreamWriter = Nothing
        Dim fiInfo As FileInfo = Nothing
        Try
            '' imposta gli elementi di trace (errore di compilazione o di runtime)
            If strNomeFileLog <> "" Then
                fiInfo = New FileInfo(strNomeFileLog)
                If fiInfo.Exists Then
                    If fiInfo.Length > 500000 Then
                        fiInfo.Delete()
                    End If
                End If
                wrStream = New StreamWriter(strNomeFileLog, True)
                wrStream.Write(DateTime.Now.ToString & vbCrLf & strError & vbCrLf & vbCrLf & "******************************************************************************" & vbCrLf & vbCrLf)
                wrStream.Flush()
                wrStream.Close()
            End If
        Catch ex As Exception
            '' non ritorna errore se non può accedere al file
            '' di log (di solito per accesso negato alla directory)
        End Try
    End Sub
    ''' <summary>
    ''' Only the exact group name AMMINISTRATORI, in any letter case, counts as admin; surrounding
    ''' spaces make it fail the check.
    ''' </summary>
    Public Shared Function UserIsAdmin(ByVal strUserGroup As String) As Boolean
        'simulazione area gruppi di lavoro
        If strUserGroup.Trim = "" Then Return False
        If strUserGroup.ToUpper <> "AMMINISTRATORI" Then Return False
        Return True
    End Function
    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function ArrDbl(ByVal dValue As Decimal, ByVal nDec As Integer) As Decimal
        If ArrDblTipo = "-1" Then
            '' Il metodo .Net Framework più corretto de! 2002
            '' mentre l'altro è quello usato su Cliente
            Return CDec(Math.Round(CDbl(dValue), nDec, MidpointRounding.AwayFromZero))
        Else
            Return CDec(Int(CDec((CDbl(dValue) * (10 ^ nDec) + 0.5))) / (10 ^ nDec))
        End If
    End Function
    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function ArrDblEcc(ByVal dValore As Decimal, Optional ByVal nDec As Integer = 0) As Decimal

        Dim dValoreTmp As Decimal
        dValoreTmp = dValore
        dValoreTmp = CDec(dValoreTmp * (10 ^ nDec))
        dValoreTmp = Int(dValoreTmp) + Math.Sign(Math.Abs(dValoreTmp - Int(dValoreTmp)))
        Return CDec(dValoreTmp / (10 ^ nDec))

    End Function
    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function FineMese(ByVal strDatprec As String) As String
        Dim strDat As String = strDatprec

        Do While DatePart("m", CDate(strDatprec)) = DatePart("m", strDat)
            strDatprec = DateAdd("d", 1, CDate(strDatprec)).ToShortDateString
        Loop
        strDatprec = DateAdd("d", -1, CDate(strDatprec)).ToShortDateString
        Return strDatprec
    End Function
    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function EstFineMese(ByVal strDatprec As String) As Boolean
        Dim dtDat As Date = CDate(strDatprec)
        Dim dtDatsuc As Date = DateAdd("d", 1, dtDat)

        If DatePart("m", dtDat) = DatePart("m", dtDatsuc) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Clone copies only the schema, so the imported row is always row 0 of an otherwise empty
    ''' table, and dtrOut is detached from dsIn. A missing table or an out-of-range nRow leaves
    ''' dtrOut unchanged and returns False.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function CopiaDatarow(ByVal dsIn As DataSet, ByVal strTableName As String, ByVal nRow As Integer, ByRef dtrOut As DataRow) As Boolean
        '.......... Copia una datarow di un dataset in un altro (A parte ovviamente lo schema)
        Dim ds As DataSet
        Try
            ds = dsIn.Clone
            ds.Tables(strTableName).ImportRow(dsIn.Tables(strTableName).Rows(nRow))
            dtrOut = ds.Tables(strTableName).Rows(0)

            Return True
        Catch ex As Exception
            If File.Exists(Dir & "\BusNetBatch_" & Process.GetCurrentProcess.Id.ToString & ".log") Then
                WriteMsgBoxToLog("Error during copy of Datarow" & vbCrLf & "Error: " & ex.Message)
            Else
                MsgBox("Error during copy of Datarow" & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
            End If
            Return False
        End Try
    End Function
    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function ValoriUguali(ByVal strNew As String, ByVal strOld As String) As Boolean
        ' Funzione che verifica se il valore impostato è uguale oppure no rispetto al valore precedentemente inserito
        '........ la routine trasforma sempre il numero in ingresso con il punto nel caso di decimali
        Dim n1, n2 As Decimal
        Dim iPos1, iPos2 As Integer
        iPos1 = 0
        iPos2 = 0
        Try
            If strNew = strOld Then Return True
            If Decimal.TryParse(strNew, n1) And Decimal.TryParse(strOld, n2) Then ' Controlla se sono dei numerici prima di fare la comparazione numerica
                If strNew.Length < 26 And strOld.Length < 26 Then ' Decimal funziona perbene se i numeri sono in una certa range Massimo 26 caratteri
                    iPos1 = strNew.Replace(",", ".").IndexOf(".")
                    iPos2 = strOld.Replace(",", ".").IndexOf(".")
                    If (strNew.Substring(0, 1) = "0" Or strOld.Substring(0, 1) = "0") And iPos1 = -1 Then
                        ' Cosi wercs.30.05 e wercs.000030,00000 diventano uguali e non viene lanciata la richiesta
                    Else
                        If n1 = n2 Then
                            If iPos1 <> iPos2 Then
                                'Cosi wercs.123,00 e wercs.123,01 rimangono sempre diversi e viene lanciata la richiesta
                            Else
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            If File.Exists(Dir & "\BusNetBatch_" & Process.GetCurrentProcess.Id.ToString & ".log") Then
                WriteMsgBoxToLog("Error occuring in 'CLN__STD.ValoreCambiato'" & vbCrLf & "Error: " & ex.Message)
            Else
                MsgBox("Error occuring in 'CLN__STD.ValoreCambiato'" & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Hashes the UTF-16 bytes of the text and returns the 16-byte digest as a 24-character Base64
    ''' string. On error, including Nothing input, it shows a message box and returns an empty
    ''' string.
    ''' </summary>
    Public Shared Function CalcolaMD5(ByVal strTesto As String) As String
        Try
            Dim objEncoding As New System.Text.UnicodeEncoding
            Dim Keydata() As Byte = objEncoding.GetBytes(strTesto)
            Dim Hash As System.Security.Cryptography.MD5CryptoServiceProvider
            Hash = New System.Security.Cryptography.MD5CryptoServiceProvider
            Dim HashData() As Byte = Hash.ComputeHash(Keydata)
            Return Convert.ToBase64String(HashData)
        Catch ex As Exception
            MsgBox("Error occuring in 'CLN__STD.CalcolaMD5'" & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The file name includes the process id, and append mode creates the file when it is missing.
    ''' Unlike WriteErrorFile, write errors propagate to the caller.
    ''' </summary>
    Public Shared Sub WriteMsgBoxToLog(ByVal strMsg As String)
        Dim sw As New StreamWriter(Dir & "\BusNetBatch_" & Process.GetCurrentProcess.Id.ToString & ".log", True)
        sw.WriteLine(DateTime.Now.ToString & " " & strMsg)
        sw.Flush()
        sw.Close()
    End Sub

End Class
