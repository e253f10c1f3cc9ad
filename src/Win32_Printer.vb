' Lists the machine's printers by querying WMI and turning each Win32_Printer object into an
' instance of this class. GetList sets DefaultPrinter and Status by hand, then fills every other
' public field by reflection. Each raw WMI value goes through ConvertValue to reach the field's
' type. Adding a field therefore adds a property lookup, and a field type ConvertValue does not
' list leaves that field at its default.
Imports System.Management

''' <summary>
''' GetList fills each public field from the WMI property of the same name, so a field without a
''' matching property breaks the lookup. DefaultPrinter and Status are the exceptions.
''' </summary>
Public Class Win32_Printer
    Public DriverName As String
    Public Location As String
    Public Name As String
    Public Network As Boolean
    Public PortName As String
    Public ServerName As String
    Public Status As PrinterStatus
    Public WorkOffline As Boolean
    Public DefaultPrinter As Boolean

    Public Shared Function GetList() As List(Of Win32_Printer)

        Dim mySearcher As ManagementObjectSearcher
        Dim myObjectCollection As ManagementObjectCollection
        Dim query_select As String = "Select * From Win32_Printer"
        mySearcher = New ManagementObjectSearcher(query_select)
        myObjectCollection = mySearcher.Get()
        Dim collectionPrinter As New List(Of Win32_Printer)(myObjectCollection.Count)
        For Each managementPrinter As ManagementObject In myObjectCollection
            Dim printer As Win32_Printer
            printer = New Win32_Printer
            ' Default may come back null, and CBool turns Nothing into False.
            printer.DefaultPrinter = CBool(managementPrinter.Item("Default"))
            ' WMI's Status is text ("OK", "Degraded"); the numeric code is in PrinterStatus.
            printer.Status = ConvertValue(managementPrinter.Item("PrinterStatus"), GetType(PrinterStatus))
            For Each propertyInfo As Reflection.FieldInfo In GetType(Win32_Printer).GetFields()
                If propertyInfo.Name <> "DefaultPrinter" And propertyInfo.Name <> "Status" Then
                    ' A null WMI value becomes Nothing, which SetValue stores as False in a
                    ' Boolean field such as Network and as Nothing in a String field.
                    propertyInfo.SetValue(printer, ConvertValue(managementPrinter.Item(propertyInfo.Name), propertyInfo.FieldType))
                End If
            Next
            collectionPrinter.Add(printer)
        Next
        query_select = "Select * from Win32_PrinterConfiguration"
        Dim mySearcherPrinterConfiguration As New System.Management.ManagementObjectSearcher(query_select)
        Dim myCollectionPrinterConfiguration As ManagementObjectCollection = mySearcherPrinterConfiguration.Get()
        For Each managementPrinterConfiguration As ManagementObject In myCollectionPrinterConfiguration
            Dim nome As Object = managementPrinterConfiguration.Item("Name")

            Dim Collate As Object = managementPrinterConfiguration.Item("Collate")
            Dim Copies As Object = managementPrinterConfiguration.Item("Copies")
            Dim DriverVersion As Object = managementPrinterConfiguration.Item("DriverVersion")
            Dim Duplex As Object = managementPrinterConfiguration.Item("Duplex")
            Dim Orientation As Object = managementPrinterConfiguration.Item("Orientation")
        Next
        Return collectionPrinter
    End Function


    ''' <summary>
    ''' Returns Nothing for null input or an unlisted type; SetValue then leaves value-type fields at
    ''' their default.
    ''' </summary>
    Private Shared Function ConvertValue(value As Object, type As Type) As Object

        If Not value Is Nothing Then
            If type Is GetType(Date) Then
                ' Keeps the 14 digits before the dot and drops the fractional seconds and trailing
                ' UTC offset in minutes, so the result carries no zone. A value with no dot makes
                ' IndexOf return -1 and Substring throw.
                Dim dateString As String = value.ToString()
                'CIM_DATETIME format 20141212184059.123456-180
                'YYYYMMDDHHMMSS.n
                dateString = dateString.Substring(0, dateString.IndexOf("."))
                ' Nothing as provider means the current culture, which makes no difference for an
                ' all-digit pattern.
                Return DateTime.ParseExact(dateString, "yyyyMMddHHmmss", Nothing)
            ElseIf type Is GetType(Long) Then
                ' Convert.To* throws OverflowException when the WMI number exceeds the target
                ' type's range.
                Return Convert.ToInt64(value)
            ElseIf type Is GetType(Integer) Then
                Return Convert.ToInt32(value)
            ElseIf type Is GetType(Short) Then
                Return Convert.ToInt16(value)
            ElseIf type Is GetType(Boolean) Then
                Return Convert.ToBoolean(value)
            ElseIf type Is GetType(String) Then
                Return value.ToString()
            ElseIf type Is GetType(PrinterStatus) Then
                ' WMI supplies the code as a number, so its text, such as "3", parses to
                ' PrinterStatus.Idle. A number outside 1 to 7 parses without error to an unnamed
                ' value.
                Return [Enum].Parse(GetType(PrinterStatus), value.ToString())
            End If
        End If
        Return Nothing
    End Function

End Class
