Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD
Imports SytaVan.BTN__STD
Imports SytaVan.UTLN__STD
Imports System.Environment
Imports SytaVan.DIA_StringhePrecaricate
Partial Public Class CLN__STD

#Region " Che tabella è ? "
    Public Shared Sub SOLNONEXSetParam(ByVal nTabe As Integer, ByRef nMaxLen As Integer, ByRef strFormatNum As String, ByRef dMinNum As Decimal, ByRef dMaxNum As Decimal, ByRef strPrgZoom As String)
        Try
            Select Case nTabe
                Case 1
                    nMaxLen = CodartMaxLen
                    strPrgZoom = "ZOOMARTICO"

                Case 2
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMARTFASI"

                Case 3
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRA"

                Case 4
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRAC"

                Case 5
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRAF"

                Case 6
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGRAS"

                Case 7
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGEN"

                Case 8
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMDESTDIV"

                Case 15     'destinazione diversa aggiunta su 3 indirizzi
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMDESTDIV"

                Case 9
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGPC"

                Case 10
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMCOMMESS"

                Case 11
                    nMaxLen = 2
                    strPrgZoom = "ZOOMSUBCOMM"

                Case 12
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGCA"

                Case 13
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTASK"

                Case 14
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMLEADS"

                Case 48
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMABI"

                Case 49
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMABICAB"

                Case 50
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABACMI"

                Case 51
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABAEXT"

                Case 52
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 53
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 54
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 55
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 56
                    nMaxLen = tabanagca
                    strPrgZoom = "ZOOMTABANAZ"

                Case 57
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABAPPR"

                Case 58
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABAREA"

                Case 59
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABASPE"

                Case 60
                    nMaxLen = 6
                    strPrgZoom = "ZOOMTABATEC"

                Case 61
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = ""

                Case 62
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABBANC"

                Case 63
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABBILM"

                Case 64
                    strFormatNum = "0"
                    nMaxLen = 1
                    dMinNum = 0
                    dMaxNum = 1
                    strPrgZoom = "ZOOMTABBOTR"

                Case 65
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 66
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCACC"

                Case 67
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = ""

                Case 68
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCACE"

                Case 69
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAGE"

                Case 70
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 71
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 72
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAMC"

                Case 73
                    nMaxLen = 6
                    strPrgZoom = ""

                Case 74
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCAMP"

                Case 75
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCANA"

                Case 76
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 77
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 78
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 79
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 80
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 81
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCATE"

                Case 82
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 83
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 84
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCATQ"

                Case 85
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 86
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAUC"

                Case 87
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCAUM"

                Case 88
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCAUS"

                Case 89
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 90
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 91
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 92
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 93
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 94
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 95
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 96
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 97
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCENA"

                Case 98
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCENT"

                Case 99
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCFAM"

                Case 100
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 101
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 102
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 103
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 104
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 105
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 106
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 107
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCHIA"

                Case 108
                    nMaxLen = 5
                    strPrgZoom = "ZOOMTABCHIP"

                Case 109
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 110
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCIVA"

                Case 111
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLAQ"

                Case 112
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLAS"

                Case 113
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLCA"

                Case 114
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCLDN"

                Case 115
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCLIC"

                Case 116
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 117
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCMPD"

                Case 118
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCMER"

                Case 119
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOCE"

                Case 120
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 121
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 122
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 123
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCONF"

                Case 124
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABCONT"

                Case 125
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOPE"

                Case 126
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCORG"

                Case 127
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOVE"

                Case 128
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOVG"

                Case 129
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCOVP"

                Case 130
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCPAG"

                Case 131
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCPAR"

                Case 132
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCPCL"

                Case 133
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCPTR"

                Case 134
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCRAL"

                Case 135
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 136
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 137
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCSAR"

                Case 138
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCSCL"

                Case 139
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCSET"

                Case 140
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCSUB"

                Case 141
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCTAF"

                Case 142
                    nMaxLen = 18
                    strPrgZoom = "ZOOMTABCTAS"

                Case 143
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCTAZ"

                Case 144
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABCTCT"

                Case 145
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 146
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 147
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 148
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 149
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 150
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 151
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 152
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 153
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 154
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCVUO"

                Case 155
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 156
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 157
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 158
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDFOR"

                Case 159
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 160
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABIMD"

                Case 161
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDIRA"

                Case 162
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDIRE"

                Case 163
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABDPRO"

                Case 164
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABDSED"

                Case 165
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 166
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 167
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 32000
                    strPrgZoom = "ZOOMTABDWIM"

                Case 168
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABENAS"

                Case 169
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 170
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABESCO"

                Case 171
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABESPR"

                Case 172
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABFORM"

                Case 173
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABGMER"

                Case 174
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABGRCE"

                Case 175
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABGRUA"

                Case 176
                    strFormatNum = "0"
                    nMaxLen = 1
                    dMinNum = 0
                    dMaxNum = 9
                    strPrgZoom = "ZOOMTABGRUC"

                Case 177
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABIMBA"

                Case 178
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 179
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 180
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 181
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 182
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 183
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 184
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 185
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 186
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 187
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 188
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 189
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 190
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLAVO"

                Case 191
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABLING"

                Case 192
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 193
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = -9
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLIST"

                Case 194
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABLIVQ"

                Case 195
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABLMUP"

                Case 196
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLPRO"

                Case 197
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLSAR"

                Case 198
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABLSEL"

                Case 199
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABMACA"

                Case 200
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABMAGA"

                Case 201
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABMARC"

                Case 202
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = ""

                Case 203
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 204
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABMFPR"

                Case 205
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABMPOR"

                Case 206
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABMSOS"

                Case 207
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABNGIU"

                Case 208
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABNNTC"

                Case 209
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 210
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABNOTE"

                Case 211
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABNTRA"

                Case 212
                    nMaxLen = 2
                    strPrgZoom = "ZOOMTABNUMA"

                Case 213
                    nMaxLen = 2
                    strPrgZoom = "ZOOMTABNUMG"

                Case 214
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 215
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPAGA"

                Case 216
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPCAM"

                Case 217
                    nMaxLen = tabanagca
                    strPrgZoom = "ZOOMTABPCON"

                Case 218
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPDON"

                Case 219
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 220
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 221
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 222
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 223
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPERV"

                Case 224
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 225
                    nMaxLen = 3
                    strPrgZoom = "ZOOMTABPORT"

                Case 226
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABPQUA"

                Case 227
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 228
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 229
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 230
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABPREV"

                Case 231
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 232
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABPROG"

                Case 233
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 234
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 235
                    nMaxLen = 8
                    strPrgZoom = "ZOOMTABPUCE"

                Case 236
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 237
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABRAGG"

                Case 238
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 239
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 240
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 241
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 242
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABREPA"

                Case 243
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 244
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 245
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 246
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 247
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABRSTA"

                Case 248
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABRTAC"

                Case 249
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABRUAZ"

                Case 250
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 251
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 252
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABSETA"

                Case 253
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABSETT"

                Case 254
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSGME"

                Case 255
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSISO"

                Case 256
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = ""

                Case 257
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 258
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 259
                    nMaxLen = 6
                    strPrgZoom = "ZOOMTABSPCE"

                Case 260
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 261
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 262
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 263
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTAG"

                Case 264
                    nMaxLen = 3
                    strPrgZoom = "ZOOMTABSTAT"

                Case 265
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 266
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTSO"

                Case 267
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABSTUD"

                Case 268
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTACO"

                Case 269
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABTACQ"

                Case 270
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTAGL"

                Case 271
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABTCOM"

                Case 272
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCON"

                Case 273
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTDIF"

                Case 274
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 275
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTIMP"

                Case 276
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTIPA"

                Case 277
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 278
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 279
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 280
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTOPP"

                Case 281
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 282
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 283
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTPBF"

                Case 284
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTPCE"

                Case 285
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTPCO"

                Case 286
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 287
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTPMO"

                Case 288
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABTPRO"

                Case 289
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 290
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTPSQ"

                Case 291
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 292
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABTRIB"

                Case 293
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABTRIC"

                Case 294
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTSCA"

                Case 295
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTTAS"

                Case 296
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 297
                    nMaxLen = 3
                    strPrgZoom = "ZOOMTABUMIS"

                Case 298
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")

                Case 299
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABUSAT"

                Case 300
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABVALF"

                Case 301
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABVALU"

                Case 302
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")
                Case 303
                    strFormatNum = ""
                    nMaxLen = 6
                    strPrgZoom = "ZOOMTABVARI"

                Case 304
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABVETT"

                Case 305
                    nMaxLen = 18
                    strPrgZoom = "ZOOMTABVPAR"

                Case 306
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABZONE"

                Case 307
                    nMaxLen = 5
                    strPrgZoom = "ZOOMCOMUNI"

                Case 308
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABQPRO"

                Case 309
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANACESP"

                Case 310
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMD7PERCIP"

                Case 311
                    strFormatNum = ""
                    nMaxLen = CodartMaxLen
                    strPrgZoom = "ZOOMDISTBAS"

                Case 312
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMOPPORTUN"

                Case 313
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTIPIALERT"

                Case 314
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABPROC"

                Case 315
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABSTAB"

                Case 316
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABGRLO"

                Case 317
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMCRACT"

                Case 318
                    strFormatNum = "0"
                    nMaxLen = tabcommess
                    dMinNum = 0
                    dMaxNum = 9999999999
                    strPrgZoom = "ZOOMCHIAMATE"

                Case 319
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMPROFIL"

                Case 320
                    strFormatNum = ""
                    nMaxLen = 30
                    strPrgZoom = ""

                Case 321
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMPROCED"

                Case 322
                    nMaxLen = tabcommess
                    strPrgZoom = "ZOOMTABELLE"

                Case 323
                    nMaxLen = tabanagca
                    strPrgZoom = "ZOOMTABPCCA"

                Case 324
                    strFormatNum = "0"
                    nMaxLen = 2
                    dMinNum = 0
                    dMaxNum = 99
                    strPrgZoom = "ZOOMTABGRU2"

                Case 325
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABCLC2"

                Case 326
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = ""

                Case 327
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMANAGCA2"

                Case 328
                    nMaxLen = tabanagca
                    strPrgZoom = "ZOOMTABDICA"

                Case 336
                    nMaxLen = tabanagca
                    strPrgZoom = "ZOOMTABDICV"

                Case 329
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCDC"
                Case 330
                    nMaxLen = 9
                    strPrgZoom = "ZOOMTABDRIV"

                Case 331
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABCACA"

                Case 332
                    nMaxLen = 9
                    strPrgZoom = "ZOOMTABVOCA"

                Case 333
                    strFormatNum = "0"
                    nMaxLen = 3
                    dMinNum = 0
                    dMaxNum = 999
                    strPrgZoom = "ZOOMTABSCBG"

                Case 334
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABESCG"

                Case 335
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABDIVI"

                Case 337
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSCEN"

                Case 338
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCEX"

                Case 339
                    strFormatNum = "0"
                    nMaxLen = 8
                    dMinNum = 0
                    dMaxNum = 99999999
                    strPrgZoom = "ZOOMCAMPIDIMENSIONI"

                Case 340
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABRERE"

                Case 357
                    nMaxLen = tabacmi
                    strPrgZoom = "ZOOMTABREPC"

                Case 358
                    strFormatNum = "0"
                    nMaxLen = 6
                    dMinNum = 0
                    dMaxNum = 999999
                    strPrgZoom = "ZOOMTABSEZD"

                Case 341
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABREEC"

                Case 342
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABREPR"

                Case 343
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABRECP"

                Case 344
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABRETT"

                Case 345
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTSLA"

                Case 346
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABTCHI"

                Case 347
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTPG"

                Case 348
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABNAUT"

                Case 349
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMTABPROB"

                Case 350
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABEROG"

                Case 351
                    nMaxLen = 1
                    strPrgZoom = "ZOOMTABMODI"

                Case 352
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMPROCEDCONFIG"

                Case 353
                    nMaxLen = 2
                    strPrgZoom = "ZOOMTABVFGR"

                Case 354
                    nMaxLen = 4
                    strPrgZoom = "ZOOMTABVFDE"

                Case 355
                    nMaxLen = CodartMaxLen
                    strPrgZoom = "ZOOMRETAILARTICO"

                Case 356
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMRETAILANAGRA"

                Case 359
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMCALOP"

                Case 360
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSEAT"

                Case 361
                    strFormatNum = "0"
                    nMaxLen = 4
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMTABSTCO"

                Case 362
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 999999999
                    strPrgZoom = "ZOOMCONTATTI"

                Case 363
                    strFormatNum = "0"
                    nMaxLen = 9
                    dMinNum = 0
                    dMaxNum = 9999
                    strPrgZoom = "ZOOMMODRICH"

                Case 364
                    strFormatNum = "0"
                    nMaxLen = 5
                    dMinNum = 0
                    dMaxNum = 99999
                    strPrgZoom = "ZOOMTABCPOS"

                Case Else
                    Throw New Exception("CLN__STD.SOLNONEXSetParam: i valori non sono stati impostati per la costante '" & nTabe.ToString & "'")
            End Select

        Catch ex As System.Exception
            Throw New Exception("BN__STD - SOLNONEXSetParam: errore " & ex.Message)
        End Try

    End Sub
#End Region

End Class
