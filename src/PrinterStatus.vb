''' <summary>
''' Printer state codes matching the numbers in WMI's Win32_Printer PrinterStatus property.
''' </summary>
Public Enum PrinterStatus
    Other = 1
    Unknown = 2
    Idle = 3
    Printing = 4
    Warmup = 5
    Stopped = 6
    Offline = 7
End Enum
