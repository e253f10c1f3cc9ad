Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD
Imports SytaVan.BTN__STD
Imports SytaVan.UTLN__STD
Imports System.Environment
Imports SytaVan.DIA_StringhePrecaricate
Partial Public Class CLN__STD

#Region " Che tabella è ? "
    ''' <summary>
    ''' Maps a table code nTabe to the input parameters of that table's key field and returns them
    ''' through the ByRef arguments: the maximum key length, a numeric format, the allowed numeric
    ''' range and the name of the zoom (lookup) program. A single Select Case does all the work.
    ''' Each branch writes only the outputs it needs, so any argument it leaves alone still holds
    ''' the value the caller passed in. Every branch that returns normally sets nMaxLen and
    ''' strPrgZoom, and numeric keys also get the format "0" and a range. Codes without parameters,
    ''' whether listed or not, raise an exception, which the closing Catch wraps again.
    ''' </summary>
    Public Shared Sub SOLNONEXSetParam(ByVal nTabe As Integer, ByRef nMaxLen As Integer, ByRef strFormatNum As String, ByRef dMinNum As Decimal, ByRef dMaxNum As Decimal, ByRef strPrgZoom As String)
        ' Every exception raised inside this block is caught by the Catch at the end and replaced
        ' by a new one. That includes the deliberate Throw statements for codes that have no
        ' parameters. A caller therefore never sees these exceptions in their first form, only the
        ' wrapped message.
        Try
            ' VB Select Case tests the Case values in order and runs only the first one that
            ' equals nTabe, with no fall-through. If two of these constants ever had the same
            ' value, only the earlier branch would run, and the later one could never be reached.
            Select Case nTabe
                ' Alphanumeric key: only the width and the zoom program are set. strFormatNum,
                ' dMinNum and dMaxNum are ByRef and are not assigned here, so they keep the
                ' caller's values. A caller that reuses variables from an earlier numeric lookup
                ' would still hold that lookup's format and range.
                Case tabartico
                    ' CodartMaxLen is also the width returned for tabdistbas and tabretailartico.
                    ' Changing its value changes the key length of all three tables at once.
                    nMaxLen = CodartMaxLen
                    strPrgZoom = "ZOOMARTICO"

                ' Numeric key layout used throughout: the format "0" means a whole number, the
                ' minimum is 0, and the maximum is the largest number with nMaxLen digits. Here
                ' nMaxLen 4 gives 10^4 - 1 = 9999, so 0 through 9999 are accepted.
                Case tabartfasi
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMARTFASI"

                ' Nine-digit numeric key: 10^9 - 1 = 999999999. That is below the Int32 maximum of
                ' 2147483647, so any value in this range also fits an Integer.
                Case tabanagra
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRA"

                ' Same width, format and range as tabanagra. Only the zoom program differs, so a
                ' value that passes these limits for one of the two tables passes them for the
                ' other as well.
                Case tabanagrac
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRAC"

                ' Identical limits to the two branches above; only the zoom name changes. The same
                ' holds for the next branches up to tabdestdiv.
                Case tabanagraf
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRAF"

                ' Another nine-digit numeric key with range 0..999999999. A ten-digit input such
                ' as 1000000000 exceeds both nMaxLen and dMaxNum.
                Case tabanagras
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRAS"

                ' Nine-digit numeric key. As in every numeric branch here, dMinNum is 0, so
                ' negative codes fall outside the returned range.
                Case tabanagen
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGEN"

                ' Nine-digit numeric key whose zoom name is shared with the next branch.
                Case tabdestdiv
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMDESTDIV"

                ' This branch returns the same zoom program, ZOOMDESTDIV, as tabdestdiv. Its
                ' limits are identical too, so the outputs alone cannot tell a caller which of the
                ' two codes was passed; nTabe must be kept for that.
                Case tabanazul     'destinazione diversa aggiunta su 3 indirizzi
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMDESTDIV"

                ' Nine-digit numeric key, range 0..999999999, with its own zoom program.
                Case tabanagpc
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGPC"

                ' Nine-digit numeric key. The format "0" has no decimal places, so a key entered
                ' as 12.5 would be shown as a whole number if this string were used as a .NET
                ' custom numeric format.
                Case tabcommess
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMCOMMESS"

                ' Two-character alphanumeric key. Because no format or range is assigned, a caller
                ' that decides text versus number by looking at strFormatNum only gets the right
                ' answer if it clears that variable before the call.
                Case tabsubcomm
                    nMaxLen = 2
                    strPrgZoom = "ZOOMSUBCOMM"

                Case tabanagca
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGCA"

                ' Nine-digit numeric key. It follows the same 0..10^9 - 1 layout as the other
                ' record-style tables above.
                Case tabtask
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTASK"

                ' Nine-digit numeric key, 0..999999999.
                Case tableads
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMLEADS"

                ' Five-digit numeric key: 10^5 - 1 = 99999. An input of 100000 is rejected both by
                ' width and by range.
                Case tababi
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMABI"

                ' Same five-digit limits as tababi, but with a different zoom program.
                Case tababicab
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMABICAB"

                ' Four-character alphanumeric key; only width and zoom are set.
                Case tabacmi
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABACMI"

                ' Single-character alphanumeric key. nMaxLen 1 allows only one character, and no
                ' range applies.
                Case tabaext
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABAEXT"

                ' Codes listed here with a Throw behave exactly like Case Else. Listing them
                ' explicitly has no effect at run time. To support such a code, replace its Throw
                ' with assignments in the style of the branches above.
                Case tabaggi
                    ' Trace: if tabaggi had the value 42, this message would end with "costante
                    ' '42'". The Catch at the end would then rethrow it as "BN__STD -
                    ' SOLNONEXSetParam: errore CLN__STD.SOLNONEXSetParam: i valori non sono stati
                    ' impostati per la costante '42'".
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case taballa
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case taballb
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabammi
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Twelve-character alphanumeric key, among the wider text keys in this method.
                Case tabanaz
                    nMaxLen = 12
                    strPrgZoom = "ZOOMTABANAZ"

                ' Three-digit numeric key: 10^3 - 1 = 999.
                Case tabappr
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABAPPR"

                ' Three-digit numeric key, 0..999.
                Case tabarea
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABAREA"

                Case tabaspe
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABASPE"

                ' Six-character alphanumeric key; format and range keep the caller's values.
                Case tabatec
                    nMaxLen = 6
                    strPrgZoom = "ZOOMTABATEC"

                ' Numeric key with strPrgZoom set explicitly to an empty string. The caller's
                ' previous zoom name is overwritten, and an empty name is returned instead of
                ' being left unchanged.
                Case tabatti
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = ""

                ' Three-digit numeric key with its own zoom program.
                Case tabbanc
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABBANC"

                Case tabbilm
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABBILM"

                ' One digit with range 0..1, so only the values 0 and 1 pass. The range is
                ' narrower than the width alone, which would also allow 2 through 9.
                Case tabbotr
                    strFormatNum = "0"
                    nMaxLen = 1
                    dMinNum = 0
                    dMaxNum = 1
                    strPrgZoom = "ZOOMTABBOTR"

                ' Listed code with no parameters; it throws and is then wrapped by the Catch at
                ' the end.
                Case tabcaaf
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-character alphanumeric key.
                Case tabcacc
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCACC"

                ' Four-digit numeric key, 0..9999, with an empty zoom name like tabatti.
                Case tabcacd
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = ""

                ' Four-digit numeric key, 0..9999.
                Case tabcace
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCACE"

                Case tabcage
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAGE"

                Case tabcalb
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcama
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key. An input of 12345 has five digits, so it fails nMaxLen 4
                ' and is also above dMaxNum 9999.
                Case tabcamc
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAMC"

                ' Six-character alphanumeric key with an empty zoom name. strFormatNum, dMinNum
                ' and dMaxNum are not touched.
                Case tabcamf
                    nMaxLen = 6
                    strPrgZoom = ""

                ' Three-digit numeric key, 0..999.
                Case tabcamp
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCAMP"

                Case tabcana
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCANA"

                Case tabcapa
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcapi
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcapl
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcart
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcatc
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Three-digit numeric key, 0..999.
                Case tabcate
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCATE"

                Case tabcatf
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcatp
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcatq
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCATQ"

                Case tabcatt
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tabcauc
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAUC"

                Case tabcaum
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCAUM"

                ' Four-digit numeric key, 0..9999, with its own zoom program.
                Case tabcaus
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAUS"

                Case tabcbol
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabccag
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabccam
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabccat
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabccip
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabccrd
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcdoc
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcdur
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tabcena
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCENA"

                Case tabcent
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCENT"

                ' Four-character alphanumeric key.
                Case tabcfam
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCFAM"

                Case tabcfat
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcfga
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcfgo
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcfgs
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcfoa
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcgpa
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcgrp
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabchia
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCHIA"

                ' Five-character alphanumeric key. The width matches the five-digit numeric keys,
                ' but no format or range is returned.
                Case tabchip
                    nMaxLen = 5
                    strPrgZoom = "ZOOMTABCHIP"

                Case tabcint
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key. With .NET custom format "0", a value such as 7.6 would
                ' be shown as 8, because formatting rounds to the nearest whole number.
                Case tabciva
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCIVA"

                ' Three-digit numeric key, 0..999.
                Case tabclaq
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLAQ"

                Case tabclas
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLAS"

                Case tabclca
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLCA"

                Case tabcldn
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCLDN"

                Case tabclic
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCLIC"

                Case tabcliq
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-character alphanumeric key.
                Case tabcmdp
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCMPD"

                Case tabcmer
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCMER"

                Case tabcoce
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOCE"

                Case tabcoga
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcolo
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabconc
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabconf
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCONF"

                ' Nine-digit numeric key, 0..999999999.
                Case tabcont
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABCONT"

                ' Four-digit numeric key, 0..9999.
                Case tabcope
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOPE"

                Case tabcorg
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCORG"

                Case tabcove
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOVE"

                Case tabcovg
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOVG"

                Case tabcovp
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOVP"

                ' Four-character alphanumeric key.
                Case tabcpag
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCPAG"

                ' Three-digit numeric key, 0..999.
                Case tabcpar
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCPAR"

                Case tabcpcl
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCPCL"

                Case tabcptr
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCPTR"

                Case tabcral
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCRAL"

                Case tabcred
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcrgp
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tabcsar
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCSAR"

                Case tabcscl
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCSCL"

                Case tabcset
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCSET"

                Case tabcsub
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCSUB"

                Case tabctaf
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCTAF"

                ' Eighteen-character alphanumeric key. tabvpar is the only other branch that
                ' returns 18.
                Case tabctas
                    nMaxLen = 18
                    strPrgZoom = "ZOOMTABCTAS"

                Case tabctaz
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCTAZ"

                Case tabctct
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCTCT"

                Case tabctpt
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabctqp
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabctqs
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabctri
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabctru
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabctsf
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabctul
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcurg
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabcval
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Three-digit numeric key, 0..999.
                Case tabcvuo
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCVUO"

                Case tabdcag
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabdccl
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabdcge
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tabdfor
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDFOR"

                Case tabdich
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabdimd
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABIMD"

                Case tabdira
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDIRA"

                Case tabdire
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDIRE"

                Case tabdpro
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABDPRO"

                ' Two-digit numeric key: 10^2 - 1 = 99.
                Case tabdsed
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABDSED"

                Case tabdtge
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabduri
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Five digits wide, but dMaxNum is 32000 instead of 99999. An entry such as 40000
                ' fits the width yet is above the range, so both limits must be checked.
                Case tabdwim
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 32000
                    strPrgZoom = "ZOOMTABDWIM"

                ' Three-digit numeric key, 0..999.
                Case tabenas
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABENAS"

                Case tabenpa
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tabesco
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABESCO"

                Case tabespr
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABESPR"

                Case tabform
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABFORM"

                ' Two-digit numeric key, 0..99.
                Case tabgmer
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABGMER"

                Case tabgrce
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABGRCE"

                Case tabgrua
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABGRUA"

                ' One-digit numeric key whose range, 0..9, matches the full width, unlike tabbotr,
                ' which is limited to 0..1.
                Case tabgruc
                    strFormatNum = "0"
                    nMaxLen = 1
                    dMinNum = 0
                    dMaxNum = 9
                    strPrgZoom = "ZOOMTABGRUC"

                ' Three-digit numeric key, 0..999.
                Case tabimba
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABIMBA"

                Case tabimmd
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabimps
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabinai
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabinps
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabinsg
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabinst
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabiraa
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabirac
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabirar
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabirpe
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabista
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tablava
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tablavo
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLAVO"

                Case tabling
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABLING"

                Case tablipe
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' The only branch with a negative minimum: the range is -9..9999. A value such as
                ' -3 passes the range check. The method does not state whether a minus sign counts
                ' toward nMaxLen 4.
                Case tablist
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = -9
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLIST"

                ' Three-digit numeric key, 0..999.
                Case tablivq
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABLIVQ"

                Case tablmup
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABLMUP"

                Case tablpro
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLPRO"

                Case tablsar
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLSAR"

                Case tablsel
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLSEL"

                ' Five-digit numeric key, 0..99999.
                Case tabmaca
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABMACA"

                ' Four-digit numeric key, 0..9999.
                Case tabmaga
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABMAGA"

                Case tabmarc
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABMARC"

                ' Five-digit numeric key with an empty zoom name. tabmac2 returns the same values.
                Case tabmast
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = ""

                Case tabmesg
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabmfpr
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABMFPR"

                ' Single-character alphanumeric key.
                Case tabmpor
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABMPOR"

                Case tabmsos
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABMSOS"

                ' Four-digit numeric key, 0..9999.
                Case tabngiu
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABNGIU"

                Case tabnntc
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABNNTC"

                Case tabnono
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Nine-digit numeric key, 0..999999999.
                Case tabnote
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABNOTE"

                Case tabntra
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABNTRA"

                ' Two-character alphanumeric key; tabnumg below returns the same width.
                Case tabnuma
                    nMaxLen = 2
                    strPrgZoom = "ZOOMTABNUMA"

                Case tabnumg
                    nMaxLen = 2
                    strPrgZoom = "ZOOMTABNUMG"

                Case tabopes
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabpaga
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPAGA"

                Case tabpcam
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPCAM"

                ' Twelve-character alphanumeric key, like tabanaz, tabpcca, tabdica and tabdicv.
                Case tabpcon
                    nMaxLen = 12
                    strPrgZoom = "ZOOMTABPCON"

                Case tabpdon
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPDON"

                Case tabpeac
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabpece
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabpecg
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabpepa
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabperv
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPERV"

                Case tabpeve
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Three-character alphanumeric key; no range is set even though the width matches
                ' the three-digit numeric keys.
                Case tabport
                    nMaxLen = 3
                    strPrgZoom = "ZOOMTABPORT"

                Case tabpqua
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABPQUA"

                Case tabprcr
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabprea
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabpres
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabprev
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPREV"

                Case tabpriv
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Nine-digit numeric key, 0..999999999.
                Case tabprog
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABPROG"

                Case tabprov
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabprve
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Eight-character alphanumeric key.
                Case tabpuce
                    nMaxLen = 8
                    strPrgZoom = "ZOOMTABPUCE"

                Case tabqass
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabragg
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABRAGG"

                Case tabrapp
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabrdim
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabregb
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabregi
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Three-digit numeric key, 0..999.
                Case tabrepa
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABREPA"

                Case tabrica
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabriel
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabrivi
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabrpeg
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabrsta
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABRSTA"

                ' Four-digit numeric key, 0..9999.
                Case tabrtac
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABRTAC"

                Case tabruaz
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABRUAZ"

                Case tabsatc
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabscpr
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Five-digit numeric key, 0..99999.
                Case tabseta
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABSETA"

                Case tabsett
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABSETT"

                Case tabsgme
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSGME"

                Case tabsiso
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSISO"

                ' Four-digit numeric key, 0..9999, with an empty zoom name.
                Case tabsmel
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = ""

                Case tabsmer
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabsoca
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Six-character alphanumeric key.
                Case tabspce
                    nMaxLen = 6
                    strPrgZoom = "ZOOMTABSPCE"

                Case tabspti
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabsstu
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabstac
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tabstag
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTAG"

                ' Three-character alphanumeric key.
                Case tabstat
                    nMaxLen = 3
                    strPrgZoom = "ZOOMTABSTAT"

                Case tabstes
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabstso
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTSO"

                Case tabstud
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABSTUD"

                Case tabtaco
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTACO"

                ' Single-character alphanumeric key.
                Case tabtacq
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABTACQ"

                Case tabtagl
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTAGL"

                Case tabtcom
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABTCOM"

                Case tabtcon
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCON"

                ' Three-digit numeric key, 0..999.
                Case tabtdif
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTDIF"

                Case tabtest
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabtimp
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTIMP"

                Case tabtipa
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTIPA"

                Case tabtitp
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabtits
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabtopc
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-digit numeric key, 0..9999.
                Case tabtopp
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTOPP"

                Case tabtops
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabtpan
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case tabtpbf
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTPBF"

                Case tabtpce
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTPCE"

                Case tabtpco
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTPCO"

                Case tabtpes
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Sets a range of 0..999 but no format. strFormatNum keeps whatever the caller
                ' passed, which may be "0", an empty string or a value left over from an earlier
                ' call. tabtpsq below behaves the same way.
                Case tabtpmo
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTPMO"

                Case tabtpro
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABTPRO"

                Case tabtpse
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Range 0..999 with width 3, and strFormatNum again left unassigned.
                Case tabtpsq
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTPSQ"

                Case tabtpst
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Four-character alphanumeric key.
                Case tabtrib
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABTRIB"

                Case tabtric
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTRIC"

                Case tabtsca
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTSCA"

                Case tabttas
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTTAS"

                Case tabultc
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Three-character alphanumeric key.
                Case tabumis
                    nMaxLen = 3
                    strPrgZoom = "ZOOMTABUMIS"

                Case tabunic
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                ' Nine-digit numeric key, 0..999999999.
                Case tabusat
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABUSAT"

                Case tabvalf
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABVALF"

                Case tabvalu
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABVALU"

                Case tabvarc
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")
                ' Unlike most alphanumeric branches, this one assigns an empty strFormatNum, so a
                ' format left over from an earlier call is cleared. dMinNum and dMaxNum are still
                ' left as they were.
                Case tabvari
                    strFormatNum = ""
                    nMaxLen = 6
                    strPrgZoom = "ZOOMTABVARI"

                Case tabvett
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABVETT"

                ' Eighteen-character alphanumeric key, the same width as tabctas.
                Case tabvpar
                    nMaxLen = 18
                    strPrgZoom = "ZOOMTABVPAR"

                Case tabzone
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABZONE"

                ' Five-character alphanumeric key.
                Case tabcomuni
                    nMaxLen = 5
                    strPrgZoom = "ZOOMCOMUNI"

                Case tabqpro
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABQPRO"

                ' Nine-digit numeric key, 0..999999999.
                Case tabanacesp
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANACESP"

                Case tabd7percip
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMD7PERCIP"

                ' Clears strFormatNum like tabvari and takes its width from CodartMaxLen. Its key
                ' length therefore always matches tabartico.
                Case tabdistbas
                    strFormatNum = ""
                    nMaxLen = CodartMaxLen
                    strPrgZoom = "ZOOMDISTBAS"

                Case tabopportun
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMOPPORTUN"

                ' Nine-digit numeric key. Its zoom name does not follow the ZOOM-plus-table-code
                ' pattern, so it cannot be derived from the constant's name.
                Case tabalesets
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTIPIALERT"

                Case tabproc
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABPROC"

                Case tabstab
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABSTAB"

                Case tabgrlo
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABGRLO"

                Case tabcract
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMCRACT"

                ' Ten digits: 10^10 - 1 = 9999999999. This is above the Int32 maximum of
                ' 2147483647, so the literal is a Long and becomes a Decimal in dMaxNum. A caller
                ' that stores the key in an Integer would overflow above 2147483647.
                Case tabchiam
                    strFormatNum = "0"
                    nMaxLen = 10
                    dMinNum = 0
                    dMaxNum = 9999999999
                    strPrgZoom = "ZOOMCHIAMATE"

                ' Four-digit numeric key, 0..9999.
                Case profil
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMPROFIL"

                ' Thirty-character alphanumeric key. The format is cleared and the zoom name is
                ' empty, so both outputs are overwritten with empty strings.
                Case schtbl
                    strFormatNum = ""
                    nMaxLen = 30
                    strPrgZoom = ""

                ' Nine-digit numeric key, 0..999999999.
                Case proced
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMPROCED"

                ' Ten-character alphanumeric key.
                Case tabelle
                    nMaxLen = 10
                    strPrgZoom = "ZOOMTABELLE"

                Case tabpcca
                    nMaxLen = 12
                    strPrgZoom = "ZOOMTABPCCA"

                ' Two-digit numeric key, 0..99.
                Case tabgru2
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABGRU2"

                Case tabclc2
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLC2"

                ' Five-digit numeric key with an empty zoom name, the same outputs as tabmast.
                Case tabmac2
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = ""

                ' Nine-digit numeric key, 0..999999999.
                Case tabanagca2
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGCA2"

                ' Twelve-character alphanumeric key; tabdicv below returns the same width.
                Case tabdica
                    nMaxLen = 12
                    strPrgZoom = "ZOOMTABDICA"

                Case tabdicv
                    nMaxLen = 12
                    strPrgZoom = "ZOOMTABDICV"

                ' Four-digit numeric key, 0..9999.
                Case tabtcdc
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCDC"
                ' Nine-character alphanumeric key. It matches the width of the nine-digit numeric
                ' keys but returns no format or range.
                Case tabdriv
                    nMaxLen = 9
                    strPrgZoom = "ZOOMTABDRIV"

                Case tabcaca
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCACA"

                ' Nine-character alphanumeric key.
                Case tabvoca
                    nMaxLen = 9
                    strPrgZoom = "ZOOMTABVOCA"

                Case tabscbg
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABSCBG"

                ' Four-digit numeric key, 0..9999.
                Case tabescg
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABESCG"

                Case tabdivi
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDIVI"

                Case tabscen
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSCEN"

                Case tabtcex
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCEX"

                ' Eight-digit numeric key: 10^8 - 1 = 99999999.
                Case tabdime
                    strFormatNum = "0"
                    nMaxLen = 8
                    dMinNum = 0
                    dMaxNum = 99999999
                    strPrgZoom = "ZOOMCAMPIDIMENSIONI"

                Case tabrere
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABRERE"

                ' Fifty-character alphanumeric key, the widest width returned anywhere in this
                ' method.
                Case tabrepc
                    nMaxLen = 50
                    strPrgZoom = "ZOOMTABREPC"

                ' Six-digit numeric key: 10^6 - 1 = 999999.
                Case tabsezd
                    strFormatNum = "0"
                    nMaxLen = 6
                    dMinNum = 0
                    dMaxNum = 999999
                    strPrgZoom = "ZOOMTABSEZD"

                ' Five-digit numeric key, 0..99999.
                Case tabreec
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABREEC"

                ' Nine-digit numeric key, 0..999999999.
                Case tabrepr
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABREPR"

                Case tabrecp
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABRECP"

                Case tabrett
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABRETT"

                Case tabtsla
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTSLA"

                Case tabtchi
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCHI"

                Case tabstpg
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTPG"

                ' Four-digit numeric key, 0..9999.
                Case tabnaut
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABNAUT"

                Case tabprob
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABPROB"

                ' Single-character alphanumeric key; tabmodi below returns the same values apart
                ' from the zoom name.
                Case taberog
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABEROG"

                Case tabmodi
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABMODI"

                Case tabconfproc
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMPROCEDCONFIG"

                ' Two-character alphanumeric key.
                Case tabvfgr
                    nMaxLen = 2
                    strPrgZoom = "ZOOMTABVFGR"

                Case tabvfde
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABVFDE"

                ' Takes its width from CodartMaxLen, so it stays aligned with tabartico and
                ' tabdistbas.
                Case tabretailartico
                    nMaxLen = CodartMaxLen
                    strPrgZoom = "ZOOMRETAILARTICO"

                ' Nine-digit numeric key, 0..999999999.
                Case tabretailanagra
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMRETAILANAGRA"

                Case tabcalop
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMCALOP"

                Case tabseat
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSEAT"

                Case tabstco
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTCO"

                ' Nine-digit numeric key, 0..999999999.
                Case tabcontatti
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMCONTATTI"

                Case tabmodrich
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMMODRICH"

                ' Five-digit numeric key, 0..99999.
                Case tabcpos
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABCPOS"

                ' Any code not matched above ends up here, including constants defined elsewhere
                ' that this Select has no Case for. To support such a code, add a Case above this
                ' one; an entry placed here would never be reached.
                Case Else
                    ' The message is the same as for the listed codes that throw. A caller reading
                    ' it cannot tell a listed code without parameters from a code this method does
                    ' not know.
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")
            End Select

        Catch ex As System.Exception
            ' Builds a new Exception from ex.Message alone. The caller receives the base Exception
            ' type, this method's stack trace and the text prefixed with "BN__STD -
            ' SOLNONEXSetParam: errore ". No inner exception is attached.
            Throw New Exception("BN__STD - SOLNONEXSetParam: errore " & ex.Message)
        End Try

    End Sub
#End Region

End Class
