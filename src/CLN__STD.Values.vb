Imports System
Imports System.Text

Partial Public Class CLN__STD

    Public Shared ReadOnly Property strSep() As String
        Get
            ' The Char is returned as a one-character String.
            Return IO.Path.DirectorySeparatorChar
        End Get
    End Property

    Public Shared ArrDblTipo As String = ""
    Public Shared Dir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

    Public Shared nDpi As Integer = 0
    Public Shared dMoltiplicatoreInterfaccia As Decimal = 1
    Public Shared arDate As New System.Collections.ArrayList
    Public Shared arDescr As New System.Collections.ArrayList

    Public Shared CodartMaxLen As Integer = 18
    Public Shared SerieMaxLen As Integer = 1

    Public Shared PrcConn As String = ""
    Public Shared GetSettingRegPerUser As Integer = 9
    Public Shared UsePrinterDialogNet As Boolean = False

    ''' <summary>
    ''' These are the indexes passed to GetSystemMetrics in IsWindowsTablet.
    ''' </summary>
    Private Shared ReadOnly SM_CONVERTIBLESLATEMODE As Integer = &H2003
    Private Shared ReadOnly SM_TABLETPC As Integer = 86

    Private Shared bInError As Boolean = False
    Public Shared WebDir As String = ""

    Private Shared arCheckInvokeCustomFunction As New System.Collections.ArrayList
    Public Shared IOS As Boolean = False
    Public Shared ANDROID As Boolean = False
    Public Shared Application_StartupPath As String = ""
    Public Shared FRIENDLY As Boolean = False
    Private Shared BUSIS As Boolean = False
    Public Shared TTL_MSG As String = "Messaggio da Business NET"
    Public Shared StopCheckInvokeCustomFunction As Boolean = False

    ''' <summary>
    ''' Funzione per il settaggio delle date nel formato corretto in relazione alle impostazioni di windows (+ pallino)
    ''' </summary>
    ''' <param name="strIn">Data passata in MM/dd/yyyy per default</param>
    ''' <returns>Data formattata correttamente in base alle impostazioni di windows (+ pallino)</returns>
    ''' <remarks></remarks>
    Public Shared Function IntSetDate(ByVal strIn As String) As String
        Try
            Dim Temporaneo As String = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            ' A two-digit year in the short pattern is widened, so "M/d/yy" is written as
            ' "M/d/yyyy".
            If Temporaneo.IndexOf("yyyy") = -1 Then
                Temporaneo = Temporaneo.Replace("yy", "yyyy")
            End If
            ' Input is parsed with it-IT rules, so the day comes before the month whatever the
            ' current culture is.
            Return DateTime.Parse(strIn, New System.Globalization.CultureInfo("it-IT")).ToString(Temporaneo)
        Catch
            Throw New Exception("BN__STD - IntSetDate: La data passata (" & strIn & ") non può essere convertita in formato data nazionalizzato in base alle impostazioni del pannello di controllo di windows")
        End Try
    End Function

    ''' <summary>
    ''' Funzione per il reimpostaggio dei numeri nel formato corretto in relazione alle impostazioni di windows
    ''' </summary>
    ''' <param name="strin"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IntSetNum(ByVal strIn As String) As String
        Try
            If System.Threading.Thread.CurrentThread.CurrentCulture.ToString = "it-IT" Then
                Return strIn
            Else
                ' Input is expected in Italian layout. Every point is dropped as a thousands mark
                ' before each comma becomes the current decimal separator, so "1.234,5" gives
                ' "1234.5" under en-US. Under it-IT the text is returned untouched.
                Return strIn.Replace(".", "").Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
            End If
        Catch
            Throw New Exception("BN__STD - IntSetNum: Il numero passato (" & strIn & ") non può essere convertito in formato numero nazionalizzato in base alle impostazioni del pannello di controllo di windows")
        End Try
    End Function

    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste delle stringhe provenienti dai controlli per le varie operazioni
    ''' </summary>
    ''' <param name="objIn"></param>
    ''' <returns>la stringa o una stringa vuota</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function NTSCStr(ByVal objIn As Object) As String
        If objIn Is Nothing Then Return ""
        Return objIn.ToString
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste delle stringhe provenienti dai controlli per le varie operazioni
    ''' </summary>
    ''' <param name="objIn"></param>
    ''' <returns>il numero decimal o 0</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function NTSCDec(ByVal objIn As Object) As Decimal
        If objIn Is Nothing Then Return 0
        If objIn.ToString = "" Then Return 0
        If IsNumeric(objIn) = False Then Return 0
        Return CDec(objIn)
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste delle stringhe provenienti dai controlli per le varie operazioni
    ''' </summary>
    ''' <param name="objIn"></param>
    ''' <returns>il numero integer o 0</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function NTSCInt(ByVal objIn As Object) As Integer
        If objIn Is Nothing Then Return 0
        If objIn.ToString = "" Then Return 0
        If IsNumeric(objIn) = False Then Return 0
        ' CInt rounds halves to even and throws OverflowException outside the Integer range. The
        ' checks above only turn empty or non-numeric input into 0.
        Return CInt(objIn)
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste delle stringhe provenienti dai controlli per le varie operazioni
    ''' </summary>
    ''' <param name="objIn"></param>
    ''' <returns>la data o 01/01/1900</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function NTSCDate(ByVal objIn As Object) As Date
        ' The fallback date is parsed with it-IT, so it is 1 January 1900 under any culture. CDate
        ' below uses the current culture.
        If objIn Is Nothing Then Return DateTime.Parse("01/01/1900", New System.Globalization.CultureInfo("it-IT"))
        If objIn.ToString = "" Then Return DateTime.Parse("01/01/1900", New System.Globalization.CultureInfo("it-IT"))
        If IsDate(objIn) = False Then Return DateTime.Parse("01/01/1900", New System.Globalization.CultureInfo("it-IT"))
        Return CDate(objIn)
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste delle stringhe provenienti dai controlli per le varie operazioni
    ''' </summary>
    ''' <param name="objIn"></param>
    ''' <returns>il numero long o 0</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function NTSCLng(ByVal objIn As Object) As Long
        If objIn Is Nothing Then Return 0
        If objIn.ToString = "" Then Return 0
        If IsNumeric(objIn) = False Then Return 0
        Return CLng(objIn)
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste delle stringhe provenienti dai controlli per le varie operazioni
    ''' </summary>
    ''' <param name="objIn"></param>
    ''' <returns>il numero short o 0</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function NTSCShort(ByVal objIn As Object) As Short
        If objIn Is Nothing Then Return 0
        If objIn.ToString = "" Then Return 0
        If IsNumeric(objIn) = False Then Return 0
        Return CShort(objIn)
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste dei Decimal con punto , dalla casa prendendo spunto dal separatore delle migliaia della regione
    ''' </summary>
    ''' <param name="dIn">Decimale in cui togliere le group separator e mettere il punto in decimale</param>
    ''' <returns>il numero giusto</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CDblSQL(ByVal dIn As Decimal) As String
        ' The group separator is removed before the decimal separator becomes a point. In it-IT
        ' the group separator is itself a point, so swapping the two steps would delete the new
        ' decimal point. In it-IT, 1234,5 becomes "1234.5".
        Return dIn.ToString.Replace(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator, "").Replace(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator, ".")
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste dei Decimal con punto , dalla casa prendendo spunto dal separatore delle migliaia della regione
    ''' </summary>
    ''' <param name="strIn">Stringa da togliere le group separator e mettere il punto in decimale</param>
    ''' <returns>il numero giusto</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CDblSQL(ByVal strIn As String) As String
        ' The same order rule applies: in it-IT "1.234,5" becomes "1234.5". The currency
        ' separators are used, not the number ones.
        Return strIn.Replace(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator, "").Replace(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator, ".")
    End Function
    ''' <summary>
    ''' Funzione per fare i controlli e le conversioni giuste per passare le stringhe alle stored
    ''' </summary>
    ''' <param name="strIn">Stringa da convertire in formato sql corretto</param>
    ''' <returns>la stringa giusta formattata in SQL</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CStrSQL(ByVal strIn As String) As String
        ' Embedded single quotes are doubled and the value is wrapped: it's becomes 'it''s'.
        Return "'" & strIn.Replace("'", "''") & "'"
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CStrSQL(ByVal objIn As Object) As String
        ' Nothing and DBNull give the bare SQL Null keyword, without quotes.
        If objIn Is Nothing Then Return "Null"
        If objIn.Equals(DBNull.Value) = True Then Return "Null"
        Return CStrSQL(objIn.ToString)
    End Function
    ''' <summary>
    ''' Funzione per convertire le date nel modo giusto da passare in sql
    ''' </summary>
    ''' <param name="strIn">Data in entrata da convertire</param>
    ''' <returns>Data convertita in formato sql</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function CDataSQL(ByVal strIn As String) As String
        If strIn = "" Then Return "null"
        Try
            Dim dData As DateTime = DateTime.Parse(strIn)
            ' The text is parsed with the current culture. Month and day are not zero-padded, so
            ' month 3 day 5 is written -3-5.
            Return "'" & dData.Year & "-" & dData.Month & "-" & dData.Day & "'"
        Catch
            Throw New Exception("BN__STD - CdataSQL: La data passata (" & strIn & ") non può essere convertita in formato SQL perchè non corretta")
        End Try
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CDataSQL(ByVal dtIn As DateTime) As String
        ' A DateTime compared with Nothing is DateTime.MinValue, so only that value gives the
        ' unquoted null.
        If dtIn = Nothing Then Return "null"
        Try
            Return "'" & dtIn.Year & "-" & dtIn.Month & "-" & dtIn.Day & "'"
        Catch
            Throw New Exception("BN__STD - CdataSQL: La data passata (" & dtIn.ToShortDateString & ") non può essere convertita in formato SQL perchè non corretta")
        End Try
    End Function

    ''' <summary>
    ''' Funzione per convertire le date nel modo giusto da passare in sql
    ''' </summary>
    ''' <param name="strIn">Data in entrata da convertire</param>
    ''' <returns>Data convertita in formato sql</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CDataOraSQL(ByVal strIn As String) As String
        If strIn = "" Then Return "null"
        Try
            Dim dData As DateTime = DateTime.Parse(strIn)
            ' Time parts are padded to two digits and date parts are not. Milliseconds are
            ' dropped.
            Return "'" & dData.Year & "-" & dData.Month & "-" & dData.Day & " " & dData.Hour.ToString("00") & ":" & dData.Minute.ToString("00") & ":" & dData.Second.ToString("00") & "'"
        Catch
            Throw New Exception("BN__STD - CdataSQL: La data passata (" & strIn & ") non può essere convertita in formato SQL perchè non corretta")
        End Try
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
  Public Shared Function CDataOraSQL(ByVal dtIn As DateTime) As String
        If dtIn = Nothing Then Return "null"
        Try
            Return "'" & dtIn.Year & "-" & dtIn.Month & "-" & dtIn.Day & " " & dtIn.Hour.ToString("00") & ":" & dtIn.Minute.ToString("00") & ":" & dtIn.Second.ToString("00") & "'"
        Catch
            Throw New Exception("BN__STD - CdataSQL: La data passata (" & dtIn.ToString & ") non può essere convertita in formato SQL perchè non corretta")
        End Try
    End Function
    ''' <summary>
    ''' Funzione per convertire le date nel modo giusto da passare in sql per Access
    ''' </summary>
    ''' <param name="strIn">Data in entrata da convertire</param>
    ''' <returns>Data convertita in formato sql</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function CDataSQLAccess(ByVal strIn As String) As String
        If strIn = "" Then Return "null"
        Try
            Dim dData As DateTime = DateTime.Parse(strIn)
            ' DATEVALUE gets a day-first dd/MM/yyyy string with zero-padded day and month.
            Return "DATEVALUE(""" & dData.Day.ToString("00") & "/" & dData.Month.ToString("00") & "/" & dData.Year & """)"
        Catch
            Throw New Exception("BN__STD - CDataSQLAccess: La data passata (" & strIn & ") non può essere convertita in formato SQL per MSAccess perchè non corretta")
        End Try
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CDataSQLAccess(ByVal dtIn As DateTime) As String
        If dtIn = Nothing Then Return "null"
        Try
            Return "DATEVALUE(""" & dtIn.Day.ToString("00") & "/" & dtIn.Month.ToString("00") & "/" & dtIn.Year & """)"
        Catch
            Throw New Exception("BN__STD - CDataSQLAccess: La data passata (" & dtIn.ToShortDateString & ") non può essere convertita in formato SQL per MSAccess perchè non corretta")
        End Try
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function ConvDataRpt(ByVal strDt As String) As String
        Dim strGiorno As String
        Dim strMese As String
        Dim strAnno As String
        Try
            ' NTSCDate turns empty or non-date text into 01/01/1900, so such input yields
            ' Date(1900,01,01) instead of reaching the Catch.
            strGiorno = NTSCDate(strDt).Day.ToString.PadLeft(2, "0")
            strMese = NTSCDate(strDt).Month.ToString.PadLeft(2, "0")
            strAnno = NTSCDate(strDt).Year.ToString()
            Return "Date(" & strAnno & "," & strMese & "," & strGiorno & ")"
        Catch ex As Exception
            Throw New Exception("BN__STD - ConvDataRpt: La data passata (" & strDt & ") non può essere convertita in formato per Crystal repot perchè non corretta")
        End Try
    End Function

    ''' <summary>
    ''' Questa funzione deve essere chiamata quando si devono mettere le stringhe in crystal
    ''' cioè nell'sql finale per prevenire i doppi apici in stringhe contenenti doppi apici
    ''' </summary>
    ''' <param name="strIn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function ConvStrRpt(ByVal strIn As String) As String
        Dim strTmp As String = ""
        Dim nStart As Integer = 0
        Dim nMid As Integer = 0
        Try
            If IsWebApp() Or IsBis() Then
                'Gestione per Web Application
                strTmp = strIn.Replace("""", "'").Replace("§", "_")
                ' Runs of single quotes, including those made from double quotes, are collapsed
                ' before each quote is doubled. This way input that is already doubled is not
                ' doubled twice.
                While True
                    strTmp = strTmp.Replace("''", "'")
                    If strTmp.IndexOf("''") < 0 Then Exit While
                End While
                strTmp = strTmp.Replace("'", "''")
                ' For example ab"c gives 'ab''c'. Text that already starts with a quote is not
                ' wrapped again, and empty input returns empty.
                If strTmp <> "" Then
                    If strTmp(0) <> "'" Then
                        strTmp = "'" & strTmp & "'"
                    End If
                End If
            Else
                strTmp = ""
                nStart = 1
                ' InStr and Mid are 1-based, so nStart begins at 1. Each double quote becomes a
                ' single quote and the whole is wrapped in double quotes: ab"c gives "ab'c". Empty
                ' input gives two double quotes.
                nMid = InStr(strIn, """")
                While nMid <> 0
                    strTmp &= Mid(strIn, nStart, nMid - nStart) & "'"
                    nStart = nMid + 1
                    nMid = InStr(nStart, strIn, """")
                End While
                strTmp = """" & strTmp & Mid(strIn, nStart) & """"
            End If
            Return strTmp
        Catch ex As Exception
            Throw New Exception("BN__STD - ConvStrRpt: La stringa passata (" & strIn & ") non può essere convertita in formato per Crystal repot perchè non corretta")
        End Try
    End Function

    ''' <summary>
    ''' Traduce una stringa senza wildcards in un valore corretto da mettere dentro una like (con le wildcards) sql
    ''' </summary>
    ''' <param name="strValueWithoutWildcards"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function SOLNONEXTraduciLikeValue(ByVal strValueWithoutWildcards As String) As String
        Dim str As String = ""
        Try
            Dim sb As New System.Text.StringBuilder()
            Dim c As Char
            Dim i As Integer

            For i = 0 To strValueWithoutWildcards.Length - 1
                c = strValueWithoutWildcards(i)
                ' In a SQL Server LIKE pattern a character in brackets matches itself, so "a%b"
                ' becomes "a[%]b" and "a_b" becomes "a[_]b". The result has no surrounding quotes or
                ' wildcards; the caller adds them.
                If c = "*" Or c = "%" Or c = "_" Or c = "[" Or c = "]" Then
                    sb.Append("[").Append(c).Append("]")
                ElseIf c = "'" Then
                    ' Quotes are doubled here already, so passing the result through CStrSQL would
                    ' double them again.
                    sb.Append("''")
                Else
                    sb.Append(c)
                End If
            Next

            str = sb.ToString()
        Catch ex As Exception
            Throw New Exception("BN__STD - SOLNONEXTraduciLikeValue: La stringa passata (" & strValueWithoutWildcards & ") non è stata convertita")
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Funzione per convertire le ore dalla base 60, alla base 100
    ''' con il numero di decimali impostato su cliric.ini che deve essere fornita al 
    ''' momento della chiamata in quanto la funzione non conosce la dlldato
    ''' </summary>
    ''' <param name="dValore">Ore da convertire</param>
    ''' <param name="nDecSuTempiDiba">Numero di decimali del risultato</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function ConvOra60Ora100(ByVal dValore As Decimal, ByVal nDecSuTempiDiba As Integer) As Decimal
        Const ROUND_ERRORS As Double = 0.0000000001
        Dim dOre60 As Decimal = 0
        Dim dRet, dValoreFrazionario, dValoreIntero As Decimal
        Dim dMinutiDecimali As Decimal = 0
        Dim dMinutiInteri As Decimal = 0

        ' Decimal counts outside 1 to 8 fall back to 4.
        If nDecSuTempiDiba <= 0 Then nDecSuTempiDiba = 4
        If nDecSuTempiDiba >= 9 Then nDecSuTempiDiba = 4
        ' Int rounds toward minus infinity, so for a negative input the integer part is one below
        ' what Fix gives in ConvOra100Ora60.
        dValoreIntero = Int(dValore)
        ' ROUND_ERRORS is a Double, so this arithmetic runs in Double. The tiny offset keeps 0.30
        ' from landing just under 30 before Int cuts it. Input layout is hours.mmss: 2.3015 means
        ' 2 h 30 min 15 s.
        dValoreFrazionario = NTSCDec((dValore - dValoreIntero + ROUND_ERRORS) * 100)
        dValoreFrazionario = ArrDbl(dValoreFrazionario, nDecSuTempiDiba)
        dMinutiInteri = Int(dValoreFrazionario)
        dMinutiDecimali = NTSCDec((dValoreFrazionario - dMinutiInteri + ROUND_ERRORS) * 100)
        dMinutiDecimali = ArrDbl(dMinutiDecimali, 0)
        ' This gives seconds past the hour: for 2.3015 it is 30 * 60 + 15 = 1815, and 2 + 1815 /
        ' 3600 ≈ 2.5042.
        dOre60 = dMinutiInteri * 60 + dMinutiDecimali
        dOre60 = dValoreIntero + (dOre60 / 3600)
        dRet = ArrDbl(dOre60, nDecSuTempiDiba)
        Return dRet
    End Function

    ''' <summary>
    ''' Funzione per convertire le ore dalla base 100, alla base 60
    ''' </summary>
    ''' <param name="dValore">Ore da convertire</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function ConvOra100Ora60(ByVal dValore As Decimal) As Decimal
        Const ROUND_ERRORS As Double = 0.00000000001
        Dim dOre60, dOraRet As Decimal
        Dim dValoreIntero, dValoreFrazionario As Decimal
        Dim dSecondi As Decimal = 0
        Dim dMinuti As Decimal = 0

        ' Calcola la parte intera ed il secondi
        dValoreIntero = Fix(dValore)
        dValoreFrazionario = NTSCDec((dValore - dValoreIntero + ROUND_ERRORS) * 10000)
        ' The fraction is taken to four places of an hour: 0.5 becomes 5000, and 5000 * 3600 /
        ' 10000 = 1800 seconds. The added 0.5 with the Fix below rounds to the nearest second.
        dValoreFrazionario = NTSCDec(((dValoreFrazionario * 3600) / 10000) + 0.5)

        ' Calcola i minuti da aggiungere alla parte intera
        dMinuti = Fix(dValoreFrazionario / 60)
        dSecondi = Fix(dValoreFrazionario - (dMinuti * 60))


        If dSecondi > 59 Then
            dMinuti += 1
            dSecondi -= 60
        End If

        ' Rounding can reach a full hour: 1.9999 gives 3600.14 seconds, so 60 minutes, which this
        ' carries to 2.00.
        If dMinuti > 59 Then
            dValoreIntero += 1
            dMinuti -= 60
        End If

        ' The result is in hours.mmss layout, so 2.5 comes back as 2.30.
        dOre60 = dValoreIntero + (dMinuti / 100) + (dSecondi / 10000)
        dOraRet = ArrDbl(dOre60, 4)

        Return dOraRet
    End Function

    ''' <summary>
    ''' Funzione per convertire le ore base 60 ( es: 2,15 ) in minuti ( 135 )
    ''' </summary>
    ''' <param name="dValore"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function ConvOra60Minuti(ByVal dValore As Decimal) As Decimal
        Dim dMinuti, dMinutiEntrata, dSecondaPartecipazione, dRet As Decimal
        dMinuti = 0
        dRet = 0
        dMinuti = Fix(dValore) * 60
        dMinutiEntrata = ArrDbl(((dValore - Fix(dValore)) * 100), 2)
        dMinutiEntrata = Fix(dMinutiEntrata)
        ' Digits three and four of the fraction are the seconds: for 2.1530, 0.1530 - 0.15 leaves
        ' 30.
        dSecondaPartecipazione = ArrDbl(((dValore - Fix(dValore)) - (dMinutiEntrata / 100)) * 10000, 0)

        dMinutiEntrata = ArrDbl((dMinutiEntrata + dMinuti), 0)
        ' Seconds become hundredths of a minute: 30 s gives 50, so 2.1530 returns 135.5.
        dSecondaPartecipazione = ArrDbl(((dSecondaPartecipazione / 60) * 100), 2)
        dRet = dMinutiEntrata + (dSecondaPartecipazione / 100)
        Return dRet
    End Function

    ''' <summary>
    ''' Funzione per convertire i minuti, provenienti dal lettore presenze, in ore base 60
    ''' con due decimali per avere la garanzia che la base 60 sia precisa fino alla cifra millesimale. ES:
    ''' 105 minuti => 1,45
    ''' </summary>
    ''' <param name="dValore">Minuti da convertire</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function ConvMinutiOra60(ByVal dValore As Decimal) As Decimal
        Dim dMinuti, dValoreInteri, dMinutiApp, dMinutiApp2, dRet As Decimal
        dMinuti = 0
        dMinutiApp = 0
        dMinutiApp2 = 0
        dRet = 0
        dValoreInteri = Fix(dValore)
        ' Only two decimals of the minute value are kept. They are read as hundredths of a minute
        ' and turned into seconds, so 105.5 gives 30 s.
        dMinuti = Fix((dValore - dValoreInteri) * 100)
        dMinuti = Fix((dMinuti / 100) * 60)
        dMinutiApp2 = Fix(dValoreInteri / 60)
        dValoreInteri = dValoreInteri - (dMinutiApp2 * 60)
        ' 105.5 minutes gives 1 + 0.45 + 0.0030 = 1.4530 in hours.mmss layout.
        dRet = dMinutiApp2 + (dValoreInteri / 100) + (dMinuti / 10000)
        dRet = ArrDbl(dRet, 4)
        Return dRet
    End Function

    ''' <summary>
    ''' Funzione di conteggio errore in annidamento di call throw, in gestErrore deve restituire 2 volte
    ''' ( CLE__SIAL e chiamante ) per rappresentare la vera origine dell'eccezione, purtroppo gestErrore
    ''' contando 1 volta anche CLE__INSERIREECCEZIONECLE alza a 3 il numero di volte che alza l'errore al prossimo giro,
    ''' per cui una volta in meno si evita l'eccezione al prossimo giro. In manuale pagina 28 baco 1054
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GestErrorCallThrow() As Boolean
        Dim bRet As Boolean = True
        Dim st As New System.Diagnostics.StackTrace
        Dim i As Integer = 0
        Dim nConteggio As Integer = 0
        Dim strName As String = ""
        Dim bCheckIsCleSial As Boolean = False

        ' Frames are walked from this method outward, and only types in the SytaVan namespace are
        ' looked at. The first FRM, FRO or FRK frame met ends the check with False, however many
        ' class frames lie beyond it.
        While i < st.FrameCount
            If st.GetFrame(i).GetMethod.ReflectedType.Namespace = "SytaVan" Then
                strName = st.GetFrame(i).GetMethod.ReflectedType.Name.ToUpper
                ' FRM__CHIL types pass this early exit and the walk goes on. Once CLE__SIAL has
                ' been seen, the check below stops on them too.
                If ((strName.Substring(0, 3).ToUpper = "FRM" OrElse strName.Substring(0, 3).ToUpper = "FRO" OrElse strName.Substring(0, 3).ToUpper = "FRK")) _
                       AndAlso strName.ToUpper.IndexOf("FRM__CHIL") = -1 Then
                    Return False
                End If
                If strName.ToUpper = "CLE__SIAL" Then
                    bCheckIsCleSial = True
                End If
                If bCheckIsCleSial = True Then
                    ' forse altrimenti riusciamo ad inserire un record se chiamiamo cleinsrec = bug
                    ' caso anomalo motivare inserimento forzato senza check della struttura della tabella
                    ' ( nella sostanza CLE__SIAL è usato solo qua dentro per inserire l'eccezione )
                    If strName.Substring(0, 3).ToUpper = "FRM" OrElse strName.Substring(0, 3).ToUpper = "FRO" OrElse strName.Substring(0, 3).ToUpper = "FRK" Then
                        Return False
                    End If
                End If
                ' Every frame counts, so two methods of the same CLE class on the stack add 2.
                ' Frames of this class (CLN) never count.
                If strName.Substring(0, 3) = "CLE" OrElse strName.Substring(0, 3) = "CLF" OrElse _
                        strName.Substring(0, 3) = "CLX" OrElse strName.Substring(0, 3) = "CLD" OrElse _
                        strName.Substring(0, 3) = "CLH" OrElse strName.Substring(0, 3) = "CLY" Then
                    nConteggio += 1
                End If
            End If
            i = i + 1
        End While

        ' True needs at least two counted class frames nearer than any form frame. The frame of
        ' CLE__SIAL itself counts as one.
        If nConteggio < 2 Then
            bRet = False
        End If
        Return bRet

    End Function

    ''' <summary>
    ''' Funzione per il controllo dei campi numerici
    ''' </summary>
    ''' <param name="strValore">Per paramento ByRef va passata la Property dell'oggetto che viene controllato Es: txtImporto.text. 
    ''' In tal modo il controllo verra' effettuato all'uscita del terminale senza che l'utente debba forzare il lost focus.
    ''' </param>
    ''' <param name="strNomeCampo">Stringa che indica il nome del campo che sara' riportato nel messaggio di errore. ES: "Il campo PREZZO deve obbligatoriamente essere compreso tra x e y".</param>
    ''' <param name="dMin">Nel parametro va indicato il valore minimo accettato.</param>
    ''' <param name="dMax">Nel parametro va indicato il valore massimo accettato.</param>
    ''' <param name="nDecimali">Numero delle cifre decimali da riportare all'uscita della funzione.
    ''' L'arrotondamento del valore uscita della funzione sara' quindi legato dal numero dei decimali in esso definiti: ES Importo 1.239 con numero decimali
    ''' posto uguale a 2, l'importo riportato dalla funzione sara' uguale a 1,24) </param>
    ''' <returns>La function restituisce True se il dato immesso e' corretto, False negativo</returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function ValNum(ByRef strValore As String, ByVal strNomeCampo As String, ByVal dMin As Decimal, ByVal dMax As Decimal, ByVal nDecimali As Integer, Optional ByRef strErrorMessage As String = "") As Boolean
        Dim dRet As Decimal = 0
        Dim strMsg As String = ""
        strMsg = "Nel campo '" & strNomeCampo & "' è possibile inserire solo valori numerici compresi tra " & dMin & " e " & dMax
        ' The text is parsed with the current culture. On failure strValore is left as typed and
        ' only strErrorMessage is set.
        If Decimal.TryParse(strValore, dRet) = False Then
            strErrorMessage = strMsg
            Return False
        End If

        ' Se la property [strValore] e' uscita fuori Range da quello prefissato
        If dRet < dMin OrElse dRet > dMax Then
            strErrorMessage = strMsg
            Return False
        Else
            ' Math.Round on a Decimal rounds halves to even: 1.245 with 2 decimals gives 1.24.
            dRet = Math.Round(dRet, nDecimali)
        End If

        ' The value is written back in current-culture format, and only on success.
        strValore = dRet.ToString
        Return True

    End Function


    Public Shared Function CambiaPrefissoCampiDatatable(ByRef dttIn As System.Data.DataTable, ByVal strTableNameStd As String, ByVal strNewTableName As String, ByVal strPrefStd As String, ByVal strNewPref As String) As Boolean
        Dim nLenPref As Integer = 0
        Try
            ' Nothing is accepted and reported as success.
            If dttIn Is Nothing Then
                Return True
            End If
            If dttIn.TableName = strTableNameStd Then
                dttIn.TableName = strNewTableName
            End If
            nLenPref = strPrefStd.Length
            For Each dc As System.Data.DataColumn In dttIn.Columns
                ' StartsWith is case-sensitive. An empty strPrefStd matches every column and puts
                ' strNewPref in front of all of them. With "ar_" to "xx_", ar_cod becomes xx_cod.
                If dc.ColumnName.StartsWith(strPrefStd) Then
                    ' A new name already used by another column in the table throws
                    ' DuplicateNameException, which is rethrown.
                    dc.ColumnName = strNewPref & dc.ColumnName.Substring(nLenPref)
                End If
            Next
            Return True
        Catch exx As Exception
            Throw exx
        End Try
    End Function

    Public Shared Function IsWindowsUser() As Boolean
        Const SC_MANAGER_ACCESS As Integer = &HE0000000

        Dim ServiceDataBase As Integer = 0
        Try
            IsWindowsUser = True
            ' A non-zero handle means the service control manager opened with the requested
            ' access, which this reads as administrator rights and returns False. Failure or an
            ' exception returns True.
            ServiceDataBase = OpenSCManager(vbNullString, vbNullString, SC_MANAGER_ACCESS)
            If ServiceDataBase Then
                IsWindowsUser = False
            Else
                IsWindowsUser = True
            End If
            CloseServiceHandle(ServiceDataBase)
        Catch ex As Exception
            IsWindowsUser = True
        End Try
    End Function

    Public Shared Function IsWin64Bit() As Boolean
        Dim r As Integer = 0
        ' IntPtr.Size is the pointer size of the running process: 4 gives False, and any other
        ' size gives True.
        r = IntPtr.Size
        If r = 4 Then
            IsWin64Bit = False
        Else
            IsWin64Bit = True
        End If
    End Function

    Public Shared Function IsWindowsTablet() As Boolean
        Dim nTemp As Integer
        ' Systems with a major version below 10 are never reported as tablets.
        If System.Environment.OSVersion.Version.Major < 10 Then Return False
        nTemp = GetSystemMetrics(SM_CONVERTIBLESLATEMODE)
        ' SM_CONVERTIBLESLATEMODE reads 0 in slate mode. Tablet mode needs both slate mode and a
        ' non-zero SM_TABLETPC.
        Return (nTemp = 0 AndAlso GetSystemMetrics(SM_TABLETPC) <> 0)
    End Function

End Class
