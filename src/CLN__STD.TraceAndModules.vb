' Shared helpers for four jobs: turning numbering-type codes into Italian descriptions, timing
' code sections, turning module bit masks into S/N flag strings and listing the enabled positions,
' and replacing DBNull with 0 in Int16 columns during a column change. The timing routines share
' the collections arDate and arDescr, which always grow in pairs so that an index matches a
' timestamp to its description. Call TraceStart first, then TraceNow at each checkpoint, then
' TraceStop. TraceStop turns the collected entries into a table of total and partial times and
' writes it to Trace.txt under Dir and to the console.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.IO
Imports System.Text

Partial Public Class CLN__STD

    Public Shared Function TraduciTipoNumerazione(ByVal strIn As String) As String
        ' Starting from the input means any code not listed below is returned unchanged, and
        ' several codes (such as "AL" or "FT") deliberately map to themselves.
        Dim strAppo As String = strIn

        Select Case strIn
            Case "!"
                strAppo = "Offerte (CRM)"
            Case "#"
                strAppo = "Impegni su commessa"
            Case "$"
                strAppo = "Ordini Forn.aperti"
            Case "A"
                strAppo = "Fatture emesse"
            Case "AA"
                strAppo = "Numerazioni articolo"
            Case "AD"
                strAppo = "Aree di download"
            Case "AF"
                strAppo = "File delle aree di download"
            Case "AL"
                strAppo = "AL"
            Case "AP"
                strAppo = "Ultima anagrafica percipiente"
            Case "AV"
                strAppo = "AV"
            Case "B"
                strAppo = "D.D.T. emessi"
            Case "BC"
                strAppo = "N.progressivi barcode"
            Case "C"
                strAppo = "Corrispettivi emessi"
            Case "C1"
                strAppo = "Assist. Problemi/soluzioni"
            Case "C2"
                strAppo = "Assist. Elenco ricambi"
            Case "C3"
                strAppo = "Assist. Chiamate"
            Case "C4"
                strAppo = "Assist. Attività da svolgere"
            Case "C5"
                strAppo = "Assist. Attività eseguite"
            Case "C6"
                strAppo = "Assist. Contratti di assistenza"
            Case "C7"
                strAppo = "CRM Attività"
            Case "C8"
                strAppo = "CRM Leads"
            Case "C9"
                strAppo = "CRM Opportunità"
            Case "CC"
                strAppo = "Clienti"
            Case "CE"
                strAppo = "N.progressivi cespiti"
            Case "CL"
                strAppo = "Collaudi"
            Case "CO"
                strAppo = "N.progressivi commesse C.A."
            Case "CP"
                strAppo = "Configurat.per famiglia"
            Case "CP2"
                strAppo = "N.configuratore di prodotto"
            Case "CQ"
                strAppo = "Configurat.per articolo"
            Case "CQ2"
                strAppo = "N.contratti quadro"
            Case "DA"
                strAppo = "Distinte"
            Case "DT"
                strAppo = "N.documenti associati ai task"
            Case "EA"
                strAppo = "Scadenze"
            Case "EL"
                strAppo = "N.ultimo elenco intracomunitario presentato"
            Case "F"
                strAppo = "Ricevute fiscali"
            Case "F4"
                strAppo = "Progressivo F24"
            Case "FF"
                strAppo = "Fornitori"
            Case "FL"
                strAppo = "N.flussi finanziari"
            Case "FT"
                strAppo = "FT"
            Case "G"
                strAppo = "Avanz.produzione"
            Case "GP"
                strAppo = "Assist. Prepagati e monte-ore"
            Case "H"
                strAppo = "Ordini produzione"
            Case "IC"
                strAppo = "N.progressivi transazioni intracomunitarie"
            Case "IM"
                strAppo = "Progressivo interessi di mora"
            Case "IN"
                strAppo = "IN"
            Case "IP"
                strAppo = "IP"
            Case "IV"
                strAppo = "IV"
            Case "L"
                strAppo = "Fatture ricevute"
            Case "LO"
                strAppo = "N.progressivi lotti"
            Case "M"
                strAppo = "D.D.T. ricevuti"
            Case "MA"
                strAppo = "Numerazione attività"
            Case "MF"
                strAppo = "N.movimenti finanziari previsti"
            Case "MT"
                strAppo = "N.matricole"
            Case "MU"
                strAppo = "MU"
            Case "NC"
                strAppo = "Rapp.non conformità"
            Case "NS"
                strAppo = "NS"
            Case "NT"
                strAppo = "NT"
            Case "O"
                strAppo = "Ordini fornitori"
            Case "OG"
                strAppo = "N.progressivo organigramma"
            Case "OL"
                strAppo = "N.progressivi proposte d'ordine"
            Case "OO"
                strAppo = "N.progressivi oggetti ole"
            Case "OP"
                strAppo = "N.progressivi liste di produzione"
            Case "P"
                strAppo = "Protocolli acq/vend"
            Case "P1"
                strAppo = "Fatture (parcellazione)"
            Case "P2"
                strAppo = "Avv.parc./notula (par.)"
            Case "P3"
                strAppo = "Corrispettivi (parc.)"
            Case "P9"
                strAppo = "P9"
            Case "PA"
                strAppo = "N.progressivi movimenti di C.A."
            Case "PD"
                strAppo = "Prot. docum. PM"
            Case "PE"
                strAppo = "PE"
            Case "PK"
                strAppo = "Lista Picking"
            Case "PR"
                strAppo = "Comm. Sempl. Preventivi Commessa semplice"
            Case "PX"
                strAppo = "N.progressivi movimenti di NUOVA C.A."
            Case "Q"
                strAppo = "Preventivi"
            Case "R"
                strAppo = "Impegni clienti"
            Case "RO"
                strAppo = "Numer. RDA/RDO"
            Case "RT"
                strAppo = "N.progressivi ritenute"
            Case "S"
                strAppo = "Fatture ricev.fiscali"
            Case "SA"
                strAppo = "SA"
            Case "SG"
                strAppo = "SG"
            Case "SM"
                strAppo = "Numerazioni RSM"
            Case "SP"
                strAppo = "N.schemi di commessa"
            Case "SS"
                strAppo = "Sottoconti"
            Case "T"
                strAppo = "Carico da produzione"
            Case "TP"
                strAppo = "Numerazione attività da svolgere"
            Case "TS"
                strAppo = "Timesheet (manodopera)"
            Case "U"
                strAppo = "Scarico a produzione"
            Case "UB"
                strAppo = "UB"
            Case "UC"
                strAppo = "Unità di carico"
            Case "V"
                strAppo = "Packing List"
            Case "V1"
                strAppo = "Codice pacco"
            Case "VV"
                strAppo = "Impegni Clienti aperti"
            Case "W"
                strAppo = "Note di prelievo"
            Case "X"
                strAppo = "Imp.di trasferimento"
            Case "Y"
                strAppo = "Impegni produzione"
            Case "Z"
                strAppo = "Bolle di mov. interna"
        End Select

        Return strAppo

    End Function

    ''' <summary>
    ''' Index 0 becomes the "Start" reference that TraceStop measures every total time against, so
    ''' this must run before TraceNow; without it, entries from an earlier trace stay in place and
    ''' index 0 is whatever was recorded first.
    ''' </summary>
    Public Shared Sub TraceStart()
        arDate.Clear()
        arDescr.Clear()
        arDescr.Add("Start")
        arDate.Add(Now)
    End Sub

    ''' <summary>
    ''' Description and timestamp are added together to keep both collections index-aligned; an
    ''' empty description is shown by TraceStop as the entry's index.
    ''' </summary>
    Public Shared Sub TraceNow(Optional ByVal strDescr As String = "")
        arDescr.Add(strDescr)
        arDate.Add(Now)
    End Sub

    ''' <summary>
    ''' Adds a final "Stop" entry and renders one row per entry after index 0. bRicreaFile True
    ''' overwrites Trace.txt, False appends to it, and bNonAvvisare suppresses the message box. Any
    ''' exception is swallowed, so a failed write silently skips the console output and the message
    ''' as well.
    ''' </summary>
    Public Shared Sub TraceStop(Optional ByVal strDescr As String = "", Optional ByVal bRicreaFile As Boolean = True, Optional ByVal bNonAvvisare As Boolean = False)
        Try
            arDate.Add(Now)
            arDescr.Add("Stop")
            Dim strApp As New System.Text.StringBuilder
            Dim str As String
            ' IIf returns Object, hence the ToString, and it evaluates both branches; with an
            ' empty strDescr the title is just the two dash runs joined.
            strApp.AppendLine("----------------------" + IIf(strDescr <> "", " " + strDescr + " ", "").ToString + "----------------------")
            strApp.AppendLine("|- Descrizione -----------------|--- Totale ---|-- Parziale --|")
            strApp.AppendLine("|-------------------------------|--------------|--------------|")
            ' Starts at 1 because entry 0 is only the reference point; each row's total is
            ' measured from entry 0 and its partial from entry i-1.
            For i As Integer = 1 To arDate.Count - 1
                str = NTSCStr(arDescr.Item(i))
                If str.Trim = "" Then
                    str = i.ToString
                End If
                ' Pads with dashes and cuts to exactly 28 characters so each row is 33 wide like
                ' the header; for example "Load" becomes "Load " plus 23 dashes, and longer
                ' descriptions are truncated.
                strApp.Append("|- " & (str & " ").PadRight(28, "-"c).Substring(0, 28) & "-|")
                ' str is reused as the ByRef output, so the description is overwritten with the
                ' formatted time once it has been appended.
                CalcolaDifferenzeTempi(NTSCDate(arDate.Item(0)), NTSCDate(arDate.Item(i)), str)
                strApp.Append(str.PadLeft(14, " "c) & "|")
                CalcolaDifferenzeTempi(NTSCDate(arDate.Item(i - 1)), NTSCDate(arDate.Item(i)), str)
                strApp.AppendLine(str.PadLeft(14, " "c) & "|")
            Next i
            strApp.AppendLine("|-------------------------------|--------------|--------------|")
            Dim SW As StreamWriter
            ' The second argument is the append flag, so it is the inverse of bRicreaFile.
            SW = New StreamWriter(Dir + "\Trace.txt", Not bRicreaFile)
            SW.WriteLine(strApp.ToString)
            ' Six blank lines separate successive traces when the file is appended to.
            SW.Write(vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf)
            SW.Flush()
            SW.Close()
            Console.WriteLine(strApp.ToString)
            If Not bNonAvvisare Then
                MsgBox("Generato il file di monitoraggio prestazioni '" + Dir + "\Trace.txt")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Formats as seconds.milliseconds and adds minutes and hours only when needed: 2.5 s gives
    ''' "02.500", 65.25 s gives "01.05.250", and 1 h 2 min 3.004 s gives "01:02.03.004".
    ''' TimeSpan.Hours excludes whole days, so spans of a day or more lose the days.
    ''' </summary>
    Public Shared Sub CalcolaDifferenzeTempi(ByVal dtStart As DateTime, ByVal dtEnd As DateTime, ByRef strDiff As String)
        Dim ts As TimeSpan = dtEnd.Subtract(dtStart)
        strDiff = ts.Seconds.ToString("00") + "." + ts.Milliseconds.ToString("000")
        If ts.Minutes <> 0 Or ts.Hours <> 0 Then
            strDiff = ts.Minutes.ToString("00") + "." + strDiff
        End If
        If ts.Hours <> 0 Then
            strDiff = ts.Hours.ToString("00") + ":" + strDiff
        End If
    End Sub

    ''' <summary>
    ''' Returns the 1-based positions of "S" characters, separated by ", "; for example "SNS" gives
    ''' "1, 3". An empty string or one with no "S" gives an empty result.
    ''' </summary>
    Public Shared Function GetNumeroModuliAbilitati(ByVal strModuli As String) As String
        Dim i As Integer
        Dim strAppo As String = ""
        For i = 0 To strModuli.Length - 1
            If CType(strModuli(i), String) = "S" Then
                strAppo = strAppo + (i + 1).ToString + ", "
            End If
        Next
        ' Removes the trailing ", " left after the last position.
        If strAppo.Length > 0 Then
            strAppo = strAppo.Substring(0, strAppo.Length - 2)
        End If
        Return strAppo
    End Function

    ''' <summary>
    ''' Converts each value to binary with the least significant bit first, writing "S" for 1 and
    ''' "N" for 0. Each part is padded or cut to 30 characters, giving 60 in all. Example: 6 yields
    ''' N (6/2=3, exact), then S (3/2=1.5 truncated to 1), then S for the remaining 1, so "NSS"
    ''' followed by 27 "N". Zero or negative values yield 30 "N".
    ''' </summary>
    Public Shared Function GetStrBit(ByVal lModuli As [Decimal], ByVal lModuliExt As [Decimal]) As String
        Dim dcAp As Decimal

        Dim strOut As String = ""
        Dim strOutExt As String = ""
        While CType(lModuli, Long) >= 2
            ' dcAp keeps the exact half; if it differs from the truncated half, the value was odd,
            ' which means the bit just shifted out was 1.
            dcAp = lModuli / 2
            lModuli = Int(lModuli / 2)
            If lModuli <> dcAp Then
                strOut = strOut + "S"
            Else
                strOut = strOut + "N"
            End If
        End While
        ' The loop exits with 0 or 1 still left over, which is the most significant bit and is
        ' written last.
        If CType(lModuli, Long) = 1 Then
            strOut = strOut + "S"
        Else : strOut = strOut + "N"
        End If
        ' Bits above the 30th are dropped and shorter masks are filled with "N", so positions stay
        ' fixed for both parts.
        strOut = Left(strOut.PadRight(30, "N"c), 30)

        ' Same conversion for the extended mask, which fills positions 31 to 60 of the result.
        While CType(lModuliExt, Long) >= 2
            dcAp = lModuliExt / 2
            lModuliExt = Int(lModuliExt / 2)
            If lModuliExt <> dcAp Then
                strOutExt = strOutExt + "S"
            Else
                strOutExt = strOutExt + "N"
            End If
        End While
        If CType(lModuliExt, Long) = 1 Then
            strOutExt = strOutExt + "S"
        Else : strOutExt = strOutExt + "N"
        End If
        strOutExt = Left(strOutExt.PadRight(30, "N"c), 30)

        Return strOut + strOutExt
    End Function

    ''' <summary>
    ''' Meant for a DataTable column-change handler: for Int16 columns a proposed DBNull becomes 0,
    ''' and other types are left alone. It always returns True and always leaves strErr empty.
    ''' DebuggerStepThrough makes the debugger step over it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CheckCellaShort(ByRef oColumn As DataColumnChangeEventArgs, ByRef strErr As String) As Boolean
        strErr = ""
        ' The type is matched by its full name string, so only System.Int16 columns are affected,
        ' not Int32 or Int64.
        If oColumn.Column.DataType.ToString = "System.Int16" Then
            If oColumn.ProposedValue.Equals(System.DBNull.Value) Then
                oColumn.ProposedValue = 0
            End If
        End If
        Return True
    End Function

End Class
