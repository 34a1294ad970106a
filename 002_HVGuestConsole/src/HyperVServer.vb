''' <summary>
''' A Hyper-V host: its machines' names, read through HVServer, and its own readings, read from its
''' WMI root\cimv2 namespace. Refresh reads them again.
''' </summary>
Public Class HyperVServer

    ''' <summary>
    ''' The credentials are kept only to be handed to HVServer and to each WMI connection, and every
    ''' Refresh or GetIsoFiles call connects again with them.
    ''' </summary>
    Private ReadOnly usernameValue As String
    Private ReadOnly passwordValue As String

    Public Sub New(ByVal hostname As String, ByVal username As String, ByVal password As String)
        Me.Hostname = hostname
        Me.usernameValue = username
        Me.passwordValue = password
    End Sub

    Public ReadOnly Property Hostname As String
    ''' <summary>
    ''' Holds machine names only. It stays empty until the first Refresh, and each Refresh clears
    ''' and refills it.
    ''' </summary>
    Public ReadOnly Property VirtualMachines As New Specialized.StringCollection
    Public ReadOnly Property OperatingSystem As String
    Public ReadOnly Property DNSName As String
    Public ReadOnly Property Memory As ULong
    Public ReadOnly Property CPUs As UInteger
    Public ReadOnly Property InstallDate As Date
    Public ReadOnly Property LastBootUpTime As Date
    Public ReadOnly Property CDROMs As New List(Of CDROM)

    Public Sub Refresh()
        Me.VirtualMachines.Clear()
        ' A fresh HVServer is built on every Refresh. When it returns Nothing, the name list is
        ' left empty instead of throwing.
        Dim machines As List(Of VirtualMachine) = New HVServer(Me.Hostname, Me.usernameValue, Me.passwordValue).VirtualMachines
        If machines IsNot Nothing Then Me.VirtualMachines.AddRange(machines.Select(Function(vm) vm.Name).ToArray())

        ' Each returned instance overwrites the same fields, so if the query ever returned more
        ' than one, the last instance's values would remain.
        For Each os As ManagementBaseObject In Me.Query("SELECT Caption, InstallDate, LastBootUpTime FROM Win32_OperatingSystem")
            _OperatingSystem = CStr(os("Caption"))
            ' WMI returns DMTF datetime strings, and ManagementDateTimeConverter turns them into
            ' Date values.
            _InstallDate = ManagementDateTimeConverter.ToDateTime(CStr(os("InstallDate")))
            _LastBootUpTime = ManagementDateTimeConverter.ToDateTime(CStr(os("LastBootUpTime")))
        Next
        For Each computer As ManagementBaseObject In Me.Query("SELECT DNSHostName, Domain, NumberOfLogicalProcessors, TotalPhysicalMemory FROM Win32_ComputerSystem")
            ' The fully qualified name is the host name and the domain joined by a dot, the form
            ' the tests expect for DNSName.
            _DNSName = computer("DNSHostName") & "." & computer("Domain")
            _CPUs = CUInt(computer("NumberOfLogicalProcessors"))
            _Memory = CULng(computer("TotalPhysicalMemory"))
        Next
        ' The drive list is cleared before the query so that repeated Refresh calls do not pile up
        ' drives. If the query throws, the list stays empty.
        Me.CDROMs.Clear()
        For Each drive As ManagementBaseObject In Me.Query("SELECT Drive, DeviceID, MediaType, MediaLoaded, Status FROM Win32_CDROMDrive")
            Me.CDROMs.Add(New CDROM With {.Drive = CStr(drive("Drive")), .DeviceID = CStr(drive("DeviceID")), .MediaType = CStr(drive("MediaType")), .MediaLoaded = CBool(drive("MediaLoaded")), .Status = CStr(drive("Status"))})
        Next
    End Sub

    ''' <summary>
    ''' The ISO files on the host's drives.
    ''' </summary>
    Public Function GetIsoFiles() As List(Of FileIso)
        ' This searches every CIM_DataFile on the host whose extension is 'iso'. Joining Drive,
        ' Path, Name, "." and Extension rebuilds a file's full path, as the tests do.
        Return Me.Query("SELECT FileName, Extension, Drive, Path, FileSize FROM CIM_DataFile WHERE Extension = 'iso'").Cast(Of ManagementBaseObject)().Select( _
            Function(file) New FileIso With {.Name = CStr(file("FileName")), .Extension = CStr(file("Extension")), .Drive = CStr(file("Drive")), .Path = CStr(file("Path")), .Size = CULng(file("FileSize"))}).ToList()
    End Function

    Private Function Query(ByVal wql As String) As ManagementObjectCollection
        ' Each query connects anew. A connection failure throws out to the caller, so Refresh can
        ' stop partway, with the properties read before the failure already updated.
        Dim scope As New ManagementScope("\\" & Me.Hostname & "\root\cimv2", New ConnectionOptions With {.Username = Me.usernameValue, .Password = Me.passwordValue})
        scope.Connect()
        Using searcher As New ManagementObjectSearcher(scope, New ObjectQuery(wql))
            Return searcher.Get()
        End Using
    End Function

    Public Class CDROM
        Public Property Drive As String
        Public Property DeviceID As String
        Public Property MediaType As String
        Public Property MediaLoaded As Boolean
        Public Property Status As String
    End Class

    Public Class FileIso
        Public Property Name As String
        Public Property Extension As String
        Public Property Drive As String
        Public Property Path As String
        Public Property Size As ULong
    End Class

End Class
