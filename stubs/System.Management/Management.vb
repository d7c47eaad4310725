' A stand-in for WMI (System.Management), which Mono does not implement: it answers the queries that
' ModuleLicence.GetHardwareID makes from this machine's /sys files, and nothing more.

Namespace System.Management
''' <summary>
''' Runs a "SELECT property FROM class" query over the classes that ManagementObject knows.
''' </summary>
Public Class ManagementObjectSearcher
    Private ReadOnly query As String

    Public Sub New(queryString As String)
        query = queryString
    End Sub

    Public Function [Get]() As List(Of ManagementObject)
        Return ManagementObject.Instances(query.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(3))
    End Function
End Class

''' <summary>
''' An instance of a WMI class: the board (its UUID) or a disk (its serial number), read from /sys.
''' </summary>
Public Class ManagementObject
    Private ReadOnly objectPath As String
    Private ReadOnly properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(path As String)
        objectPath = path
    End Sub

    ''' <summary>Loads the object the path names ("Class" or "Class.Key=..."); throws when none.</summary>
    Public Sub [Get]()
        Dim found = Instances(objectPath.Split("."c)(0)).FirstOrDefault()
        If found Is Nothing Then Throw New InvalidOperationException("Not found: " & objectPath)
        For Each p In found.properties
            properties(p.Key) = p.Value
        Next
    End Sub

    Default Public ReadOnly Property Item(propertyName As String) As Object
        Get
            Dim value As Object = Nothing
            properties.TryGetValue(propertyName, value)
            Return value
        End Get
    End Property

    ''' <summary>This machine's instances of the class: none where it has no such file.</summary>
    Friend Shared Function Instances(className As String) As List(Of ManagementObject)
        Dim name As String
        Dim files As IEnumerable(Of String)
        Select Case className.ToLowerInvariant()
            Case "win32_computersystemproduct"
                name = "UUID"
                files = {"/sys/class/dmi/id/product_uuid"}
            Case "win32_physicalmedia"
                name = "SerialNumber"
                files = If(Directory.Exists("/sys/block"), Directory.GetDirectories("/sys/block").Select(Function(d) Path.Combine(d, "device", "serial")), Enumerable.Empty(Of String)())
            Case Else
                Throw New ArgumentException("Invalid class: " & className)
        End Select
        Dim found As New List(Of ManagementObject)
        For Each file In files.Where(AddressOf IO.File.Exists)
            Dim instance As New ManagementObject(className)
            Try
                instance.properties(name) = IO.File.ReadAllText(file).Trim()
            Catch ex As UnauthorizedAccessException
                Continue For
            End Try
            found.Add(instance)
        Next
        Return found
    End Function
End Class
End Namespace
