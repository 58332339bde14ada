Imports System.Management
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' What ConsolidaDados reports of this workstation. Manufacturer, Model, SystemType and SerialHD
''' come from WMI, and are "" where WMI can't answer.
''' </summary>
Public Class ClientInfo
    ''' <summary>
    ''' Each property below is an auto-property initializer, so all of them, including the four WMI
    ''' queries, run once when the object is constructed and then stay fixed.
    ''' </summary>
    Public ReadOnly Property ComputerName As String = Environment.MachineName
    Public ReadOnly Property OsName As String = My.Computer.Info.OSFullName
    Public ReadOnly Property OSVersion As String = My.Computer.Info.OSVersion
    Public ReadOnly Property WindowsDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
    Public ReadOnly Property TotalPhysicalMemory As ULong = My.Computer.Info.TotalPhysicalMemory
    Public ReadOnly Property Manufacturer As String = Wmi("Win32_ComputerSystem", "Manufacturer")
    Public ReadOnly Property Model As String = Wmi("Win32_ComputerSystem", "Model")
    Public ReadOnly Property SystemType As String = Wmi("Win32_ComputerSystem", "SystemType")
    Public ReadOnly Property SerialHD As String = Wmi("Win32_PhysicalMedia", "SerialNumber")

    ''' <summary>The first IPv4 address of this machine, or "" where it has none.</summary>
    Public ReadOnly Property IPAddress As String
        Get
            ' Resolves this host's own name on every read, not once. The first InterNetwork (IPv4)
            ' entry wins, so IPv6 addresses are skipped, and a machine with only IPv6 yields "".
            For Each endereco As IPAddress In Dns.GetHostAddresses(Dns.GetHostName())
                If endereco.AddressFamily = AddressFamily.InterNetwork Then Return endereco.ToString()
            Next
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Returns the named property of only the first object the query yields, trimmed. An empty
    ''' result set or any exception, such as an unknown class, gives "".
    ''' </summary>
    Private Shared Function Wmi(classe As String, propriedade As String) As String
        Try
            Using busca As New ManagementObjectSearcher("SELECT " & propriedade & " FROM " & classe)
                For Each objeto As ManagementObject In busca.Get()
                    Return Convert.ToString(objeto(propriedade)).Trim()
                Next
            End Using
        Catch
        End Try
        Return ""
    End Function
End Class
