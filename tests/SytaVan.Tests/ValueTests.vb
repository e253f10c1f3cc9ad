Imports System.Globalization
Imports System.Threading

' The plain value functions of CLN__STD.
Public Class ValueTests

    Private Shared Sub UseCulture(strName As String)
        ' Only the formatting culture changes, not the UI culture; tests that parse or format text
        ' call this first.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(strName)
    End Sub

    <Fact>
    Public Sub DatesAndNumbersFollowTheUsersFormat()
        UseCulture("en-US")
        ' Input dates are always day/month/year and input numbers use "." for thousands and ","
        ' for decimals; the output follows the current culture, so en-US gives 12/25/2026 and
        ' 1234.5 without grouping.
        Assert.Equal("12/25/2026", CLN__STD.IntSetDate("25/12/2026"))
        Assert.Equal("1234.5", CLN__STD.IntSetNum("1.234,5"))
        UseCulture("it-IT")
        Assert.Equal("25/12/2026", CLN__STD.IntSetDate("25/12/2026"))
        Assert.Equal("1.234,5", CLN__STD.IntSetNum("1.234,5"))
        ' Assert.Throws requires exactly System.Exception, so a derived exception type would fail
        ' this check.
        Assert.Throws(Of Exception)(Function() CLN__STD.IntSetDate("31/02/2026"))
    End Sub

    <Fact>
    Public Sub ControlValuesConvert()
        UseCulture("it-IT")
        Assert.Equal("5", CLN__STD.NTSCStr(5))
        Assert.Equal(12.5D, CLN__STD.NTSCDec("12,5"))
        Assert.Equal(7, CLN__STD.NTSCInt("7"))
        Assert.Equal(New Date(2026, 12, 25), CLN__STD.NTSCDate("25/12/2026"))
        ' 3000000000 is beyond the Integer range, so it only passes if NTSCLng returns a Long.
        Assert.Equal(3000000000L, CLN__STD.NTSCLng("3000000000"))
        Assert.Equal(CShort(-4), CLN__STD.NTSCShort("-4"))
    End Sub

    <Fact>
    Public Sub EmptyNothingAndNonNumericControlValuesGiveDefaults()
        UseCulture("it-IT")
        Assert.Equal("", CLN__STD.NTSCStr(Nothing))
        ' Nothing, empty text and non-numeric text each give zero, and dates give 1 January 1900.
        For Each objIn As Object In {Nothing, "", "abc"}
            Assert.Equal(0D, CLN__STD.NTSCDec(objIn))
            Assert.Equal(0, CLN__STD.NTSCInt(objIn))
            Assert.Equal(0L, CLN__STD.NTSCLng(objIn))
            Assert.Equal(CShort(0), CLN__STD.NTSCShort(objIn))
            Assert.Equal(New Date(1900, 1, 1), CLN__STD.NTSCDate(objIn))
        Next
    End Sub

    <Fact>
    Public Sub SqlLiterals()
        UseCulture("it-IT")
        Assert.Equal("'it''s'", CLN__STD.CStrSQL("it's"))
        ' CObj selects the Object overload; DBNull becomes the bare word Null, without quotes.
        Assert.Equal("Null", CLN__STD.CStrSQL(CObj(DBNull.Value)))
        ' The result uses a dot as the decimal separator whatever the culture; text input is first
        ' parsed with the current culture, so "1.234,5" also gives 1234.5.
        Assert.Equal("1234.5", CLN__STD.CDblSQL(1234.5D))
        Assert.Equal("1234.5", CLN__STD.CDblSQL("1.234,5"))
        ' "05/03/2026" is 5 March; the date part is year-month-day without zero padding, while
        ' CDataOraSQL pads the time to two digits.
        Assert.Equal("'2026-3-5'", CLN__STD.CDataSQL("05/03/2026"))
        Assert.Equal("'2026-3-5 08:07:06'", CLN__STD.CDataOraSQL(New DateTime(2026, 3, 5, 8, 7, 6)))
        Assert.Equal("DATEVALUE(""05/03/2026"")", CLN__STD.CDataSQLAccess("05/03/2026"))
        ' The LIKE wildcards %, * and _ are each wrapped in brackets, and a single quote is
        ' doubled.
        Assert.Equal("a[%]b[*]''c", CLN__STD.SOLNONEXTraduciLikeValue("a%b*'c"))
        Assert.Equal("a[_]b", CLN__STD.SOLNONEXTraduciLikeValue("a_b"))
    End Sub

    <Fact>
    Public Sub SqlDatesOfNoValueAreNullAndTextThatIsNoDateIsRefused()
        UseCulture("it-IT")
        ' Dates with no value give lowercase "null", unlike the "Null" from CStrSQL.
        Assert.Equal("null", CLN__STD.CDataSQL(DateTime.MinValue))
        Assert.Equal("null", CLN__STD.CDataOraSQL(DateTime.MinValue))
        Assert.Equal("null", CLN__STD.CDataSQL(""))
        Assert.Contains("CdataSQL", Assert.Throws(Of Exception)(Function() CLN__STD.CDataSQL("abc")).Message)
        Assert.Contains("CdataSQL", Assert.Throws(Of Exception)(Function() CLN__STD.CDataOraSQL("abc")).Message)
    End Sub

    <Fact>
    Public Sub ReportLiteralsOnDesktopAndWeb()
        UseCulture("it-IT")
        Assert.Equal("Date(2026,03,05)", CLN__STD.ConvDataRpt("05/03/2026"))
        ' On the desktop the text is wrapped in double quotes and an inner double quote becomes a
        ' single quote; once WebDir is set, it is wrapped in single quotes and the inner quote
        ' becomes two single quotes.
        Assert.Equal("""ab'c""", CLN__STD.ConvStrRpt("ab""c"))
        CLN__STD.WebDir = "/srv/web"
        Try
            Assert.Equal("'ab''c'", CLN__STD.ConvStrRpt("ab""c"))
        Finally
            ' WebDir is shared state, so it is cleared even when the assertion fails.
            CLN__STD.WebDir = ""
        End Try
    End Sub

    <Fact>
    Public Sub HoursConvertBetweenBases()
        ' 2.5 hours is 2 hours 30 minutes, written as 2.30; 2.15 is 2×60+15 = 135 minutes, and 105
        ' minutes is 1 hour 45, written as 1.45.
        Assert.Equal(2.3D, CLN__STD.ConvOra100Ora60(2.5D))
        Assert.Equal(2.5D, CLN__STD.ConvOra60Ora100(2.3D, 2))
        Assert.Equal(135D, CLN__STD.ConvOra60Minuti(2.15D))
        Assert.Equal(1.45D, CLN__STD.ConvMinutiOra60(105D))
    End Sub

    <Fact>
    Public Sub HoursRoundTripAndCarry()
        ' 0.9999 h is 59.994 minutes, which rounds to 60 and carries into the hour, giving 2.
        Assert.Equal(2D, CLN__STD.ConvOra100Ora60(1.9999D))
        ' The digits after the minutes are seconds: 2.3015 is 2 h 30 min 15 s, so 30.25/60 =
        ' 0.50417 and the result is 2.5042, with four decimals even when the second argument is 0.
        Assert.Equal(2.5042D, CLN__STD.ConvOra60Ora100(2.3015D, 0))
        Assert.Equal(2.3015D, CLN__STD.ConvOra100Ora60(CLN__STD.ConvOra60Ora100(2.3015D, 8)))
        ' 105.5 minutes is 1 h 45 min 30 s, so the result is 1.4530, shown as 1.453.
        Assert.Equal(1.453D, CLN__STD.ConvMinutiOra60(105.5D))
        Assert.Equal(105.5D, CLN__STD.ConvOra60Minuti(CLN__STD.ConvMinutiOra60(105.5D)))
    End Sub

    <Fact>
    Public Sub RoundingInBothModes()
        Try
            ' With "-1", -2.5 rounds away from zero to -3; with an empty ArrDblTipo it goes to -2,
            ' while 1.235 gives 1.24 in both modes.
            CLN__STD.ArrDblTipo = "-1"
            Assert.Equal(1.24D, CLN__STD.ArrDbl(1.235D, 2))
            Assert.Equal(-3D, CLN__STD.ArrDbl(-2.5D, 0))
            CLN__STD.ArrDblTipo = ""
            Assert.Equal(1.24D, CLN__STD.ArrDbl(1.235D, 2))
            Assert.Equal(-2D, CLN__STD.ArrDbl(-2.5D, 0))
        Finally
            CLN__STD.ArrDblTipo = ""
        End Try
        ' ArrDblEcc rounds toward positive infinity at the given decimals: 1.231 goes up to 1.24,
        ' -1.231 goes to -1.23, and an exact 1.23 is kept.
        Assert.Equal(1.24D, CLN__STD.ArrDblEcc(1.231D, 2))
        Assert.Equal(-1.23D, CLN__STD.ArrDblEcc(-1.231D, 2))
        Assert.Equal(1.23D, CLN__STD.ArrDblEcc(1.23D, 2))
    End Sub

    <Fact>
    Public Sub MonthEnds()
        UseCulture("it-IT")
        ' February 2024 has 29 days, and EstFineMese is true only on the month's last day.
        Assert.Equal("29/02/2024", CLN__STD.FineMese("10/02/2024"))
        Assert.Equal("31/12/2026", CLN__STD.FineMese("31/12/2026"))
        Assert.True(CLN__STD.EstFineMese("29/02/2024"))
        Assert.False(CLN__STD.EstFineMese("28/02/2024"))
    End Sub

    <Fact>
    Public Sub NumericFieldIsValidatedAndRounded()
        UseCulture("it-IT")
        Dim strValore As String = "1,239"
        Dim strMsg As String = ""
        ' Inside the 0 to 10 range the value is rounded in place to 2 decimals, so "1,239" becomes
        ' "1,24"; an out-of-range or non-numeric value is left as typed and gets the same message.
        Assert.True(CLN__STD.ValNum(strValore, "PREZZO", 0, 10, 2, strMsg))
        Assert.Equal("1,24", strValore)
        Assert.Equal("", strMsg)
        For Each strTyped As String In {"11", "abc"}
            strValore = strTyped
            Assert.False(CLN__STD.ValNum(strValore, "PREZZO", 0, 10, 2, strMsg))
            Assert.Equal(strTyped, strValore)
            Assert.Equal("Nel campo 'PREZZO' è possibile inserire solo valori numerici compresi tra 0 e 10", strMsg)
        Next
    End Sub

    <Fact>
    Public Sub ValuesAreEqualOnlyWithTheSeparatorInTheSamePlace()
        UseCulture("it-IT")
        Assert.True(CLN__STD.ValoriUguali("abc", "abc"))
        ' Per the test name, numbers count as equal only when the decimal separator is at the same
        ' position, so "5" and "5,0" differ; without a separator "05" and "5" also differ.
        Assert.True(CLN__STD.ValoriUguali("5,0", "5,00"))
        Assert.False(CLN__STD.ValoriUguali("5", "5,0"))
        Assert.False(CLN__STD.ValoriUguali("05", "5"))
        Assert.False(CLN__STD.ValoriUguali("abc", "abd"))
    End Sub

    <Fact>
    Public Sub DataTableHelpers()
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("TAB")
        dt.Columns.Add("ar_cod", GetType(String))
        dt.Columns.Add("ar_qta", GetType(Short))
        dt.Rows.Add("A", 1)
        dt.Rows.Add("B", 2)

        Dim dtrOut As DataRow = Nothing
        ' The row returned is a copy, so editing it leaves row 1 of the table unchanged.
        Assert.True(CLN__STD.CopiaDatarow(ds, "TAB", 1, dtrOut))
        dtrOut("ar_cod") = "Z"
        Assert.Equal("B", dt.Rows(1)("ar_cod"))

        Dim strErr As String = "x"
        Dim e As New DataColumnChangeEventArgs(dt.Rows(0), dt.Columns("ar_qta"), DBNull.Value)
        ' A DBNull proposed for the Short column becomes 0 and the error text is cleared; in the
        ' String column the DBNull is left alone.
        Assert.True(CLN__STD.CheckCellaShort(e, strErr))
        Assert.Equal(0, e.ProposedValue)
        Assert.Equal("", strErr)
        e = New DataColumnChangeEventArgs(dt.Rows(0), dt.Columns("ar_cod"), DBNull.Value)
        CLN__STD.CheckCellaShort(e, strErr)
        Assert.Equal(DBNull.Value, e.ProposedValue)

        ' Both the table name and every column prefix change, so ar_cod becomes zz_cod.
        Assert.True(CLN__STD.CambiaPrefissoCampiDatatable(dt, "TAB", "NEW", "ar_", "zz_"))
        Assert.Equal("NEW", dt.TableName)
        Assert.Equal({"zz_cod", "zz_qta"}, {dt.Columns(0).ColumnName, dt.Columns(1).ColumnName})
    End Sub

    <Fact>
    Public Sub ModuleBitsAndCodes()
        ' The expected strings show a 60-character string, lowest bit first, with the first value
        ' filling positions 1 to 30 and the second 31 to 60: 5 gives S,N,S at positions 1 to 3,
        ' and 2 puts an S at position 32.
        Assert.Equal("SNS" & New String("N"c, 57), CLN__STD.GetStrBit(5, 0))
        Assert.Equal(New String("N"c, 30) & "NS" & New String("N"c, 28), CLN__STD.GetStrBit(0, 2))
        ' The result lists the 1-based positions of each S, joined by ", ", and is empty when
        ' there are none; an unknown numbering code is returned unchanged.
        Assert.Equal("1, 3", CLN__STD.GetNumeroModuliAbilitati("SNS"))
        Assert.Equal("", CLN__STD.GetNumeroModuliAbilitati("NNN"))
        Assert.Equal("Fatture emesse", CLN__STD.TraduciTipoNumerazione("A"))
        Assert.Equal("??", CLN__STD.TraduciTipoNumerazione("??"))

        Dim nMaxLen As Integer, strFormat As String = "", dMin As Decimal, dMax As Decimal, strZoom As String = ""
        ' The ByRef arguments receive the field's maximum length, format, range and zoom name; for
        ' tabaggi the call is expected to throw, with '52' in the message.
        CLN__STD.SOLNONEXSetParam(CLN__STD.tabanagra, nMaxLen, strFormat, dMin, dMax, strZoom)
        Assert.Equal({"9", "0", "0", "999999999", "ZOOMANAGRA"}, {nMaxLen.ToString, strFormat, dMin.ToString, dMax.ToString, strZoom})
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() CLN__STD.SOLNONEXSetParam(CLN__STD.tabaggi, nMaxLen, strFormat, dMin, dMax, strZoom))
        Assert.Contains("'52'", ex.Message)

        Assert.True(CLN__STD.UserIsAdmin("Amministratori"))
        ' Only an exact match counts, so a leading space or empty text is refused.
        Assert.False(CLN__STD.UserIsAdmin(" Amministratori"))
        Assert.False(CLN__STD.UserIsAdmin(""))
    End Sub

    <Fact>
    Public Sub PathsEndWithOneSeparator()
        Dim strPath As String = "dati"
        ' A separator is added only when missing, so the second call leaves the path as it is; a
        ' path ending in "/ " is also left unchanged, trailing space included.
        CLN__STD.AddDirSep(strPath)
        Assert.Equal("dati" & CLN__STD.strSep, strPath)
        CLN__STD.AddDirSep(strPath)
        Assert.Equal("dati" & CLN__STD.strSep, strPath)
        strPath = "dati/ "
        CLN__STD.AddDirSep(strPath)
        Assert.Equal("dati/ ", strPath)
    End Sub

    <Fact>
    Public Sub Md5OfText()
        ' The result is the Base64 text of the 16-byte digest, which is 24 characters long.
        Assert.Equal("zhRzz4DGs/2o49/ABq3DFQ==", CLN__STD.CalcolaMD5("abc"))
    End Sub

End Class
