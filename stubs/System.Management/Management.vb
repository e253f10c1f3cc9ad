' Stand-in for WMI (System.Management), which is part of Windows and not implemented under Mono.
' It answers "Select * From <class>" from a small repository: the DataSet XML file wmi.xml in the
' program's folder, one table per WMI class, one row per instance, one column per property.
Imports System.Collections
Imports System.Data
Imports System.IO
Imports System.Text.RegularExpressions

Public Class ManagementObjectSearcher

    Private ReadOnly strQuery As String

    Public Sub New(ByVal queryString As String)
        strQuery = queryString
    End Sub

    ''' <summary>
    ''' A class with no table in the repository, or no repository, gives an empty collection.
    ''' </summary>
    Public Function [Get]() As ManagementObjectCollection
        Dim m As Match = Regex.Match(strQuery, "^\s*select\s+\*\s+from\s+(\w+)\s*$", RegexOptions.IgnoreCase)
        If Not m.Success Then Throw New ArgumentException("Invalid query: " & strQuery)
        Dim objects As New ArrayList
        Dim strFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wmi.xml")
        If File.Exists(strFile) Then
            Dim ds As New DataSet
            ds.ReadXml(strFile)
            If ds.Tables.Contains(m.Groups(1).Value) Then
                For Each row As DataRow In ds.Tables(m.Groups(1).Value).Rows
                    objects.Add(New ManagementObject(row))
                Next
            End If
        End If
        Return New ManagementObjectCollection(objects)
    End Function

End Class

Public Class ManagementObjectCollection
    Implements IEnumerable

    Private ReadOnly objects As ArrayList

    Friend Sub New(ByVal list As ArrayList)
        objects = list
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return objects.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return objects.GetEnumerator()
    End Function

End Class

Public Class ManagementObject

    Private ReadOnly row As DataRow

    Friend Sub New(ByVal instance As DataRow)
        row = instance
    End Sub

    ''' <summary>
    ''' An empty cell gives Nothing; a property with no column raises an error, as WMI does.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            If Not row.Table.Columns.Contains(propertyName) Then Throw New ArgumentException("Not found: " & propertyName)
            If row.IsNull(propertyName) Then Return Nothing
            Return row(propertyName)
        End Get
    End Property

End Class
