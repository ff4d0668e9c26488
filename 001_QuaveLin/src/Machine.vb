Imports System.Management

''' <summary>
''' Shared fields hold the machine's OS, hardware and network identifiers; each stays an empty
''' string until Read_Information fills it, and the read-only properties return whatever the last
''' call left there.
''' </summary>
Public Class Machine

    Private Shared _MachineID As String = ""

    Private Shared _OS As String = ""
    Private Shared _SystemType As String = ""
    Private Shared _Manufacturer As String = ""
    Private Shared _PCName As String = ""
    Private Shared _UserName As String = ""
    ''' <summary>
    ''' Read_Information sets this to the disk serial number, or to the motherboard serial when no
    ''' disk serial could be read.
    ''' </summary>
    Private Shared _DEVICE_ID As String = ""
    Private Shared _CPU_ID As String = ""
    Private Shared _MB_SN As String = ""
    Private Shared _HDD_SN As String = ""
    Private Shared _Mac_Address As String = ""


    Friend Shared ReadOnly Property DEVICE_ID() As String
        Get
            Return _DEVICE_ID
        End Get
    End Property
    Friend Shared ReadOnly Property CPU_ID() As String
        Get
            Return _CPU_ID
        End Get
    End Property
    Friend Shared ReadOnly Property MB_SN() As String
        Get
            Return _MB_SN
        End Get
    End Property
    Friend Shared ReadOnly Property MAC_ADDRESS() As String
        Get
            Return _Mac_Address
        End Get
    End Property
    Friend Shared ReadOnly Property HDD_SN() As String
        Get
            Return _HDD_SN
        End Get
    End Property
    Friend Shared ReadOnly Property OS() As String
        Get
            Return _OS
        End Get
    End Property
    Friend Shared ReadOnly Property Manufacturer() As String
        Get
            Return _Manufacturer
        End Get
    End Property
    Friend Shared ReadOnly Property SystemType() As String
        Get
            Return _SystemType
        End Get
    End Property
    Friend Shared ReadOnly Property PCName() As String
        Get
            Return _PCName
        End Get
    End Property
    Friend Shared ReadOnly Property UserName() As String
        Get
            Return _UserName
        End Get
    End Property
    ''' <summary>
    ''' Queries WMI for every field first, then fills whatever is still empty from the runtime, then
    ''' derives DEVICE_ID. The Get_Win32 helpers catch their own errors and blank the value, so a
    ''' failed WMI query shows up as an empty field rather than False. Only an exception in the
    ''' fallback block reaches the Catch, which shows a message and returns False because Result was
    ''' never set.
    ''' </summary>
    Friend Shared Function Read_Information() As Boolean
        Dim Result As Boolean
        Try
            Get_Win32_OperationSystem(_OS)
            Get_Win32_NetworkAdapter(_Mac_Address)
            Get_Win32(_Manufacturer, "Win32_ComputerSystem", "Manufacturer")
            Get_Win32(_SystemType, "Win32_ComputerSystem", "SystemType")
            Get_Win32(_PCName, "Win32_ComputerSystem", "Name")
            Get_Win32(_UserName, "Win32_ComputerSystem", "UserName")
            Get_Win32(_CPU_ID, "Win32_Processor", "ProcessorId")
            Get_Win32(_MB_SN, "Win32_BaseBoard", "SerialNumber")
            ' Win32_DiskDrive gives one row per disk and Get_Win32 keeps the last row, so with
            ' several disks the serial comes from the last one enumerated.
            Get_Win32(_HDD_SN, "Win32_DiskDrive", "SerialNumber")
            ' Win32_PhysicalMedia is asked only when the disk query left the serial empty.
            If _HDD_SN.Equals("") Then Get_Win32(_HDD_SN, "Win32_PhysicalMedia", "SerialNumber")
            ' Where WMI answers nothing (Mono has none), the names the runtime itself knows.
            If _PCName.Equals("") Then _PCName = Environment.MachineName
            If _UserName.Equals("") Then _UserName = Environment.UserName
            If _OS.Equals("") Then _OS = Environment.OSVersion.VersionString
            If _SystemType.Equals("") Then _SystemType = If(Environment.Is64BitOperatingSystem, "x64-based PC", "X86-based PC")
            ' Takes the first non-loopback interface that has a hardware address and formats it
            ' with colons. For example, the bytes 00 1A 2B become "00:1A:2B".
            If _Mac_Address.Equals("") Then
                For Each nic As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                    If nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso nic.GetPhysicalAddress().GetAddressBytes().Length > 0 Then
                        _Mac_Address = BitConverter.ToString(nic.GetPhysicalAddress().GetAddressBytes()).Replace("-", ":")
                        Exit For
                    End If
                Next
            End If

            _UserName = _UserName.Replace(_PCName & "\", "")
            If _HDD_SN.Equals("") Then
                _DEVICE_ID = _MB_SN
            Else
                _DEVICE_ID = _HDD_SN
            End If
            Result = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Builds a WQL query of the form "select &lt;name&gt; from &lt;class&gt;". Each row overwrites
    ''' value, so the last row wins. When there are no rows, the caller's value is left as it was.
    ''' Any exception sets value to "", even after earlier rows had filled it; this includes the
    ''' NullReferenceException thrown when the property is null.
    ''' </summary>
    Private Shared Sub Get_Win32(ByRef value As String, ByVal Win32 As String, ByVal name As String)
        Dim tmp_value As String
        Try
            tmp_value = "select " & name & " from " & Win32
            Using searcher As New ManagementObjectSearcher(tmp_value)
                Using results As ManagementObjectCollection = searcher.Get()
                    For Each info As ManagementObject In results
                        value = info(name).ToString.Trim
                        ' DoEvents keeps the UI responsive during slow WMI reads, but it also lets
                        ' other event handlers run while the shared fields are only partly filled.
                        Application.DoEvents()
                    Next
                End Using
            End Using
        Catch ex As Exception
            value = ""
        End Try
    End Sub
    Private Shared Sub Get_Win32_Test(ByRef value As String, ByVal Win32 As String, ByVal name As String)
        Dim tmp_value As String
        Try
            tmp_value = "select * from " & Win32
            Dim searcher As New ManagementObjectSearcher(tmp_value)
            For Each info As ManagementObject In searcher.Get()
                value = info(name).ToString.Trim
                Application.DoEvents()
            Next
        Catch ex As Exception
            value = ""
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the MacAddress of the adapter whose Index is "1". The inner Try skips adapters whose
    ''' properties are null. If no adapter has that index, value stays empty and Read_Information
    ''' falls back to NetworkInterface.
    ''' </summary>
    Private Shared Sub Get_Win32_NetworkAdapter(ByRef value As String)
        Try


            Dim query As New SelectQuery("Win32_NetworkAdapter")
            Dim searcher As New ManagementObjectSearcher(query)

            For Each info As ManagementObject In searcher.Get()
                Try
                    If info("Index").ToString.Equals("1") Then
                        value = info("MacAddress").ToString.Trim
                    End If
                Catch ex As Exception
                End Try
                Application.DoEvents()
            Next
        Catch ex As Exception
            value = ""
        End Try
    End Sub
    ''' <summary>
    ''' Reads the OS Caption; if several rows come back, the last one is kept, as in Get_Win32.
    ''' </summary>
    Private Shared Sub Get_Win32_OperationSystem(ByRef value As String)
        Dim tmp_value As String
        Try
            tmp_value = "select Caption from Win32_OperatingSystem"  ' OS Name
            Dim searcher As New ManagementObjectSearcher(tmp_value)
            For Each info As ManagementObject In searcher.Get()
                value = info("Caption").ToString.Trim

                Application.DoEvents()
            Next
        Catch ex As Exception
            value = ""
        End Try
    End Sub

End Class
