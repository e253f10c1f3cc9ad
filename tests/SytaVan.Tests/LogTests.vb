Imports System.Reflection
Imports System.Runtime.CompilerServices

' Translation files, error reports, version reports, batch log and trace.
Public Class LogTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder, set as
    ''' CLN__STD.Dir in the constructor and deleted recursively in Dispose.
    ''' </summary>
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "SytaVanLog_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        CLN__STD.Dir = strDir
        Directory.CreateDirectory(CLN__STD.Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(strDir, True)
    End Sub

    <Fact>
    Public Sub MessagesAreTranslatedFromTheFile()
        ' The folder ends with the separator because the file path is built by plain
        ' concatenation.
        Dim strIntDir As String = Path.Combine(strDir, "int") & CLN__STD.strSep
        Dim strFile As String = strIntDir & "PRG_EN.int"
        ' With no file yet, the message comes back with its pipes stripped and is appended to
        ' PRG_EN.int as "5:Manca |a.txt|*-*"; the "int" folder does not exist beforehand.
        Assert.Equal("Manca a.txt", CLN__STD.TraduciMessaggio("PRG", strIntDir, "EN", 5, "Manca |a.txt|"))
        Assert.Equal("5:Manca |a.txt|*-*", File.ReadAllText(strFile).Trim)

        ' Entry 7 is found, so its |f| and |d| take the pipe-delimited values of the passed text
        ' in order: a.txt and C:.
        File.WriteAllText(strFile, "17:Altro*-*" & vbCrLf & "7:File |f| not found in |d|.*-*" & vbCrLf)
        Assert.Equal("File a.txt not found in C:.", CLN__STD.TraduciMessaggio("PRG", strIntDir, "EN", 7, "Manca |a.txt| in |C:|"))
        ' Number 8 is missing, so the given text is used without pipes and added at the end of the
        ' file.
        Assert.Equal("Nuovo b", CLN__STD.TraduciMessaggio("PRG", strIntDir, "EN", 8, "Nuovo |b|"))
        Assert.EndsWith("8:Nuovo |b|*-*", File.ReadAllText(strFile).Trim)
    End Sub

    ''' <summary>
    ''' Throwing and catching gives the exception a stack trace, which the report names in "Error
    ''' occurred in".
    ''' </summary>
    Private Shared Function Thrown(ex As Exception) As Exception
        Try
            Throw ex
        Catch e As Exception
            Return e
        End Try
    End Function

    <Fact>
    Public Sub ErrorReportIsReturnedAndLogged()
        Dim strLog As String = Path.Combine(strDir, "errori.log")
        ' The last argument False shows no dialog; the report is returned and also written to the
        ' log.
        Dim strOut As String = CLN__STD.GestError(Thrown(New InvalidOperationException("guasto")), Me, "riga 3", "Demo|Ordini|42|DB1", strLog, False)
        Assert.StartsWith("Error occured: ", strOut)
        Assert.Contains("Program: SytaVan.Tests.dll - Tests.LogTests", strOut)
        Assert.Contains("Type/Name/Matr/User database: Demo - Ordini - 42 - DB1", strOut)
        Assert.Contains("guasto  (error type: InvalidOperationException)", strOut)
        Assert.Contains(vbCrLf & "More informations: " & vbCrLf & "riga 3", strOut)
        Assert.Contains("Error occurred in : " & vbCrLf & "SytaVan.Tests.LogTests.Thrown", strOut)
        ' The whole returned report appears in the log.
        Assert.Contains(strOut, File.ReadAllText(strLog))
    End Sub

    <Fact>
    Public Sub ErrorDialogShowsMessageAndDetails()
        Dim strShown() As String = Nothing
        ' GestError with True blocks in a modal dialog; this timer ticks on the same thread during
        ' that loop, copies the two boxes' texts and closes the form so the call returns.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     Dim frm As Form = Application.OpenForms.OfType(Of Form).FirstOrDefault
                                     If frm Is Nothing Then Return
                                     ' edDettagli fills the form and is added first, edErrore docks on top.
                                     If TypeOf frm Is FRM__ERRO Then strShown = {frm.Controls(1).Text, frm.Controls(0).Text}
                                     frm.Close()
                                 End Sub
            tmr.Start()
            Dim strOut As String = CLN__STD.GestError(Thrown(New InvalidOperationException("guasto")), Me, "riga 3", "", Path.Combine(strDir, "errori.log"), True)
            ' The dialog splits the report at the "More informations" line: the top box shows what
            ' comes before, the details box the rest.
            Dim nPos As Integer = strOut.IndexOf(vbCrLf & "More informations: ")
            Assert.Equal({strOut.Substring(0, nPos), strOut.Substring(nPos)}, strShown)
        End Using
    End Sub

    <Fact>
    Public Sub UserErrorIsReturnedWithoutLog()
        Dim strLog As String = Path.Combine(strDir, "errori.log")
        ' An outer message starting "ATTENZIONE:" inside a TargetInvocationException is expected
        ' back unchanged, with no log written.
        Dim ex As New TargetInvocationException("ATTENZIONE: codice mancante", New Exception("interna"))
        Assert.Equal("ATTENZIONE: codice mancante", CLN__STD.GestError(Thrown(ex), Me, "", "", strLog, False))
        Assert.False(File.Exists(strLog))
    End Sub

    <Fact>
    Public Sub ErrorCallThrowCountsClassFrames()
        ' Called straight from the test it gives False; through CLE__UNO and CLE__DUE, both in the
        ' SytaVan namespace, it gives True.
        Assert.False(CLN__STD.GestErrorCallThrow())
        Assert.True(Global.SytaVan.CLE__UNO.Chiama())
    End Sub

    <Fact>
    Public Sub VersionReportListsProgramCustomisationAndReferences()
        Dim strServer As String = Path.Combine(strDir, "server")
        Directory.CreateDirectory(Path.Combine(strServer, "script"))
        ' DLLMAP.INI under the server's script folder; BN__ALTRO is expected not to appear among
        ' the customisations.
        File.WriteAllLines(Path.Combine(strServer, "script", "DLLMAP.INI"), {"XXTAVAN.TESTS", "BN__ALTRO", "*|PPTAVAN.TESTS"})
        Dim strMsg As String = ""
        ' The title "Ordini <demo>" is expected as 'Ordini', and the form is named by its full
        ' type name.
        Assert.True(CLN__STD.GetFileVersion(False, New FRM__PROVA, strServer, strMsg))
        Dim strDll As String = GetType(LogTests).Assembly.Location
        Assert.StartsWith("Programma: 'Ordini' (Form SytaVan.Tests.FRM__PROVA)" & vbCrLf & strDll & " - Ver. 1.0.0.0" & vbCrLf, strMsg)
        Assert.EndsWith("PERSONALIZZAZIONE: SYTAVAN.TESTS" & vbCrLf & "PERSONALIZZAZIONE: XXTAVAN.TESTS" & vbCrLf &
                        "PERSONALIZZAZIONE: *|PPTAVAN.TESTS" & vbCrLf & vbCrLf & "INFORMAZIONI AGGIUNTIVE - Referenziato a: " & vbCrLf, strMsg)

        ' The references are looked up as <name>.DLL, as a Windows folder holds them.
        Dim strBin As String = strServer & CLN__STD.strSep
        ' Three assemblies are copied in, but only the SytaVan and System.Management copies are
        ' expected in the list, in that order.
        For Each asm As Assembly In {GetType(CLN__STD).Assembly, GetType(Global.System.Management.ManagementObject).Assembly, GetType(ICSharpCode.SharpZipLib.Zip.FastZip).Assembly}
            File.Copy(asm.Location, strBin & asm.GetName.Name & ".DLL")
        Next
        Dim arOut As New ArrayList
        Assert.True(CLN__STD.GetReference(strBin, GetType(LogTests).Assembly, arOut))
        Assert.Equal({strBin & "SytaVan.DLL Ver. 1.0.0.0", strBin & "System.Management.DLL Ver. 1.0.0.0"}, arOut.ToArray)
    End Sub

    <Fact>
    Public Sub BatchLogAndTraceAreWritten()
        CLN__STD.WriteMsgBoxToLog("passo fatto")
        ' The batch log's name carries the process id, and each line ends with the message after a
        ' space.
        Assert.EndsWith(" passo fatto", File.ReadAllText(Path.Combine(strDir, "BusNetBatch_" & Process.GetCurrentProcess.Id & ".log")).Trim)

        CLN__STD.TraceStart()
        CLN__STD.TraceNow("Lettura")
        CLN__STD.TraceNow()
        ' The trace holds one labelled mark and one unlabelled mark, which is expected to show its
        ' number, 2; the table must have seven non-empty lines.
        CLN__STD.TraceStop("Prova", True, True)
        Dim arLines() As String = File.ReadAllText(Path.Combine(strDir, "Trace.txt")).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("---------------------- Prova ----------------------", arLines(0))
        Assert.Equal("|- Descrizione -----------------|--- Totale ---|-- Parziale --|", arLines(1))
        ' Each row pads its label with dashes to a fixed width, then gives total and partial times
        ' as seconds and milliseconds, right-aligned.
        Assert.Matches("^\|- Lettura -{20}-\| +\d\d\.\d{3}\| +\d\d\.\d{3}\|$", arLines(3))
        Assert.StartsWith("|- 2 ---------------------------|", arLines(4))
        Assert.StartsWith("|- Stop ------------------------|", arLines(5))
        Assert.Equal(7, arLines.Length)

        Dim strDiff As String = ""
        ' A gap of 1 h 2 min 3 s 4 ms gives "01:02.03.004"; with hours and minutes both zero, only
        ' "00.004" remains.
        CLN__STD.CalcolaDifferenzeTempi(#1/1/2026#, #1/1/2026 1:02:03 AM#.AddMilliseconds(4), strDiff)
        Assert.Equal("01:02.03.004", strDiff)
        CLN__STD.CalcolaDifferenzeTempi(#1/1/2026#, #1/1/2026#.AddMilliseconds(4), strDiff)
        Assert.Equal("00.004", strDiff)
    End Sub

End Class

' A program's form as GetFileVersion sees it: a title and a script.
Public Class FRM__PROVA
    ''' <summary>
    ''' A plain class, not a Form: only its title, script and ToString are given to GetFileVersion.
    ''' </summary>
    Public Property Text As String = "Ordini <demo>"
    Public Property oScript As Object = Nothing

    Public Overrides Function ToString() As String
        Return GetType(FRM__PROVA).FullName & ", Text: " & Text
    End Function
End Class

Namespace Global.SytaVan
    ' Two classes of the library's namespace, one calling the other, as GestErrorCallThrow counts them.
    Public Class CLE__UNO
        ''' <summary>
        ''' NoInlining keeps each Chiama as its own stack frame, so both SytaVan classes stay in the
        ''' chain that GestErrorCallThrow sees.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function Chiama() As Boolean
            Return CLE__DUE.Chiama()
        End Function
    End Class

    Public Class CLE__DUE
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function Chiama() As Boolean
            Return CLN__STD.GestErrorCallThrow()
        End Function
    End Class
End Namespace
