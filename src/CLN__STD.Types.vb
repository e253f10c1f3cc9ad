' Holds constants and interop declarations shared by CLN__STD, with no behavior of their own.
' ThMsg supplies string tokens, the printer structures mirror Win32 print-dialog and spooler
' layouts, and WTS_INFO_CLASS mirrors the terminal-services query codes. Native code reads and
' writes these types by position, so field order, sizes and marshaling attributes must stay
' exactly as declared.
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Management


Partial Public Class CLN__STD



    ''' <summary>
    ''' Public Const strings are compiled into callers by value, so changing a text here needs those
    ''' callers rebuilt.
    ''' </summary>
    Public Class ThMsg
        Public Const MSG_INFO As String = "MSG_INFO"
        Public Const MSG_EXCLAMATION As String = "MSG_EXCLAMATION"
        Public Const MSG_OKCANC As String = "MSG_OKCANC"
        Public Const MSG_CANCOK As String = "MSG_CANCOK"
        Public Const MSG_YESNO As String = "MSG_YESNO"
        Public Const MSG_NOYES As String = "MSG_NOYES"
        Public Const MSG_YESNOCANC As String = "MSG_YESNOCANC"
        Public Const MSG_NOYESCANC As String = "MSG_NOYESCANC"
        Public Const MSG_CANCYESNO As String = "MSG_CANCYESNO"

        Public Const INPUTBOX As String = "INPUTBOX"
        Public Const INPUTBOXNUM As String = "INPUTBOXNUM"
        Public Const INPUTBOXDATA As String = "INPUTBOXDATA"
        Public Const INPUTPWD As String = "INPUTPWD"

        Public Const MSG_ABORTRETRYIGNORE As String = "MSG_ABORTIGNORERETRY"
        Public Const MSG_IGNORERETRAYABORT As String = "MSG_IGNORERETRAYABORT"
        Public Const MSG_RETRAYIGNOREABORT As String = "MSG_RETRAYIGNOREABORT"
        Public Const MSG_RETRYCANCEL As String = "MSG_RETRYCANCEL"
        Public Const MSG_CANCELRETRY As String = "MSG_CANCELRETRY"

        Public Const RETVALUE_OK As String = "OK"
        Public Const RETVALUE_YES As String = "YES"
        Public Const RETVALUE_NO As String = "NO"
        Public Const RETVALUE_CANCEL As String = "CANCEL"
        Public Const RETVALUE_RETRAY As String = "RETRAY"
        Public Const RETVALUE_IGNORE As String = "IGNORE"
        Public Const RETVALUE_ABORT As String = "ABORT"
        Public Const SETFOCUS As String = "SETFOCUS"
        Public Const CALL_PROCESSSTART As String = "CALL_PROCESSSTART"

        Public Const MSG_ERROR As String = ""
    End Class

    ''' <summary>
    ''' Mirrors Win32 DEVNAMES. Each w*Offset counts characters from the start of the block to a
    ''' null-terminated name, and the names sit inline in extra, a fixed 100-character buffer, so
    ''' longer name data is cut off when marshaled.
    ''' </summary>
    Public Structure DEVNAMES_TYPE
        Public wDriverOffset As Short
        Public wDeviceOffset As Short
        Public wOutputOffset As Short
        Public wDefault As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=100)> _
        Public extra As String
    End Structure

    ''' <summary>
    ''' Follows the Win32 PRINTDLG layout. It is a class, so PrintDlg gets a pointer to it and writes
    ''' the chosen handles and pages back into the same instance.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Class PRINTDLG_TYPE
        ''' <summary>
        ''' Must hold Marshal.SizeOf of this class before the call, or PrintDlg rejects the
        ''' structure.
        ''' </summary>
        Public lStructSize As Integer
        Public hwndOwner As IntPtr
        ''' <summary>
        ''' PrintDlg returns global memory handles here; the DEVMODE and DEVNAMES data is reached by
        ''' locking them, and the caller frees them with GlobalFree.
        ''' </summary>
        Public hDevMode As IntPtr
        Public hDevNames As IntPtr
        Public hDC As IntPtr
        Public Flags As Integer
        ''' <summary>
        ''' Page numbers are WORD-sized natively, hence Short, so values above 32767 do not fit.
        ''' </summary>
        Public nFromPage As Short
        Public nToPage As Short
        Public nMinPage As Short
        Public nMaxPage As Short
        Public nCopies As Short
        Public hInstance As IntPtr
        Public lCustData As IntPtr
        Public lpfnPrintHook As IntPtr
        Public lpfnSetupHook As IntPtr
        Public lpPrintTemplateName As String
        Public lpSetupTemplateName As String
        Public hPrintTemplate As IntPtr
        Public hSetupTemplate As IntPtr
    End Class

    ''' <summary>
    ''' Passed to OpenPrinter. The two pointers are IntPtr so IntPtr.Zero can ask for the printer's
    ''' defaults, and DesiredAccess is an access-rights mask.
    ''' </summary>
    Public Structure PRINTER_DEFAULTS
        Public pDatatype As IntPtr
        Public pDevMode As IntPtr
        Public DesiredAccess As Int32
    End Structure

    ''' <summary>
    ''' Field order follows the native PRINTER_INFO_2 so Marshal.PtrToStructure can read a
    ''' GetPrinter buffer. The LPStr fields decode as ANSI, so the buffer must come from the ANSI
    ''' form of the call.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
        Public Structure PRINTER_INFO_2
        ' Pointers to strings
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pServerName As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pPrinterName As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pShareName As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pPortName As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pDriverName As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pComment As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pLocation As String

        Public pDevMode As IntPtr

        ' More pointers to strings
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pSepFile As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pPrintProcessor As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pDatatype As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pParameters As String

        Public pSecurityDescriptor As IntPtr

        Public Attributes As Int32
        Public Priority As Int32
        Public DefaultPriority As Int32
        ''' <summary>
        ''' StartTime and UntilTime count minutes after midnight UTC.
        ''' </summary>
        Public StartTime As Int32
        Public UntilTime As Int32
        ''' <summary>
        ''' Status and Attributes are bit masks of PRINTER_STATUS_* and PRINTER_ATTRIBUTE_* flags,
        ''' so test single bits rather than comparing whole values.
        ''' </summary>
        Public Status As Int32
        Public cJobs As Int32
        Public AveragePPM As Int32
    End Structure

    ''' <summary>
    ''' Members take 0, 1, 2 and so on in declaration order, and that number is what the
    ''' terminal-services query receives. WTSUserName, for example, is 5, so inserting or reordering
    ''' a member changes the code sent.
    ''' </summary>
    Public Enum WTS_INFO_CLASS
        WTSInitialProgram
        WTSApplicationName
        WTSWorkingDirectory
        WTSOEMIdWTSOEMIdNot
        WTSSessionId
        WTSUserName
        WTSWinStationName
        WTSDomainName
        WTSConnectState
        WTSClientBuildNumber
        WTSClientName
        WTSClientDirectory
        WTSClientProductId
        WTSClientHardwareId
        WTSClientAddress
        WTSClientDisplay
        WTSClientProtocolType
        WTSIdleTime
        WTSLogonTime
        WTSIncomingBytes
        WTSOutgoingBytes
        WTSIncomingFrames
        WTSOutgoingFrames
    End Enum

    ''' <summary>
    ''' Numbered from 1, so an unset field of this type holds 0, which matches neither member.
    ''' </summary>
    Public Enum busCryptoEncryptionType
        busBlockEncryption = 1
        busStreamEncryption = 2
    End Enum

    Public Enum busCryptoErrors
        ''' <summary>
        ''' Hex literals with the top bit set fit Integer as negative numbers, and each code is one
        ''' higher than the previous.
        ''' </summary>
        busErrorAquiringContext = &H80040420
        busErrorCreatingHash = &H80040421
        busErrorCreatingHashData = &H80040422
        busErrorDerivingKey = &H80040423
        busErrorEncryptingData = &H80040424
        busErrorDecryptingData = &H80040425
        busErrorInvalidHexString = &H80040426
        busErrorMissingParameter = &H80040427
        busErrorBadEncryptionType = &H80040428
    End Enum
End Class
