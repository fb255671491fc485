' Stand-in for System.Management (WMI), which works on Windows only. It answers the three WMI
' classes that MachineID.vb asks for from what this machine reports under /proc and /sys, on x86
' and on Arm. A property the machine does not report is Nothing.
Imports System.IO

Namespace Global.System.Management

    Public Class ManagementClass
        Private ReadOnly className As String

        Public Sub New(ByVal path As String)
            className = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim instances As New ManagementObjectCollection
            Select Case className.ToLowerInvariant()
                Case "win32_processor"
                    ' Gives only one instance here, built from the first processor's block, where
                    ' WMI gives one per processor socket.
                    instances.Add(Processor())
                Case "win32_idecontroller"
                    ' IDE (class 0x0101) and SATA (0x0106) controllers on the PCI bus.
                    For Each device As String In SysDirectories("/sys/bus/pci/devices")
                        Dim pciClass As String = ReadText(Path.Combine(device, "class"))
                        If pciClass IsNot Nothing AndAlso (pciClass.StartsWith("0x0101") OrElse pciClass.StartsWith("0x0106")) Then
                            Dim vendor As String = ReadText(Path.Combine(device, "vendor")).Substring(2).ToUpperInvariant()
                            Dim deviceId As String = ReadText(Path.Combine(device, "device")).Substring(2).ToUpperInvariant()
                            Dim controller As New ManagementObject
                            controller.Properties.Add("DeviceId", "PCI\VEN_" & vendor & "&DEV_" & deviceId & "\" & Path.GetFileName(device))
                            controller.Properties.Add("Manufacturer", "VEN_" & vendor)
                            controller.Properties.Add("Caption", ReadText(Path.Combine(device, "modalias")))
                            instances.Add(controller)
                        End If
                    Next
                Case "win32_bios"
                    ' SMBIOS on x86, the device tree's model on Arm boards without it.
                    Dim bios As New ManagementObject
                    Dim version As String = ReadText("/sys/class/dmi/id/bios_version")
                    bios.Properties.Add("Description", version)
                    bios.Properties.Add("Manufacturer", ReadText("/sys/class/dmi/id/bios_vendor"))
                    bios.Properties.Add("Name", If(version, ReadText("/proc/device-tree/model")))
                    instances.Add(bios)
            End Select
            Return instances
        End Function

        Private Shared Function Processor() As ManagementObject
            ' The first processor's block of /proc/cpuinfo: vendor, family, model and stepping on
            ' x86; implementer, architecture, variant, part and revision on Arm.
            Dim info As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In File.ReadAllLines("/proc/cpuinfo")
                If line.Trim() = "" AndAlso info.Count > 0 Then Exit For
                Dim colon As Integer = line.IndexOf(":"c)
                If colon > 0 AndAlso Not info.ContainsKey(line.Substring(0, colon).Trim()) Then
                    info.Add(line.Substring(0, colon).Trim(), line.Substring(colon + 1).Trim())
                End If
            Next
            Dim signature As String = ""
            For Each key As String In {"vendor_id", "cpu family", "model", "stepping", "CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision"}
                If info.ContainsKey(key) Then signature &= info(key)
            Next

            Dim cores As New HashSet(Of String)
            For Each cpu As String In SysDirectories("/sys/devices/system/cpu")
                Dim core As String = ReadText(Path.Combine(cpu, "topology/core_id"))
                If core IsNot Nothing Then cores.Add(ReadText(Path.Combine(cpu, "topology/physical_package_id")) & "/" & core)
            Next
            Dim maxKHz As String = ReadText("/sys/devices/system/cpu/cpu0/cpufreq/cpuinfo_max_freq")

            Dim result As New ManagementObject
            ' ProcessorID here joins the cpuinfo fields, so its form differs from the hexadecimal
            ' CPUID value that WMI gives.
            result.Properties.Add("ProcessorID", If(signature = "", Nothing, signature))
            result.Properties.Add("SocketDesignation", If(info.ContainsKey("physical id"), "CPU" & info("physical id"), Nothing))
            ' MaxClockSpeed is a Long and NumberOfCores an Integer here, where WMI gives both as
            ' UInt32.
            result.Properties.Add("MaxClockSpeed", If(maxKHz Is Nothing, Nothing, CObj(CLng(maxKHz) \ 1000)))
            result.Properties.Add("NumberOfCores", If(cores.Count = 0, Nothing, CObj(cores.Count)))
            result.Properties.Add("NumberOfLogicalProcessors", Environment.ProcessorCount)
            Return result
        End Function

        Private Shared Function SysDirectories(ByVal folder As String) As String()
            If Not Directory.Exists(folder) Then Return New String() {}
            Dim entries As String() = Directory.GetDirectories(folder)
            Array.Sort(entries, StringComparer.Ordinal)
            Return entries
        End Function

        ''' <summary>
        ''' The file's text without its trailing newline or NUL, or Nothing where it does not exist.
        ''' </summary>
        Private Shared Function ReadText(ByVal file As String) As String
            If Not IO.File.Exists(file) Then Return Nothing
            Return IO.File.ReadAllText(file).TrimEnd(ControlChars.Lf, ControlChars.NullChar, " "c)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObject
        Public ReadOnly Property Properties As New PropertyDataCollection
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' A name that was never added gives a PropertyData whose Value is Nothing here, where
        ''' System.Management throws a ManagementException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                Dim value As Object = Nothing
                values.TryGetValue(propertyName, value)
                Return New PropertyData(value)
            End Get
        End Property

        Friend Sub Add(ByVal propertyName As String, ByVal value As Object)
            values(propertyName) = value
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

End Namespace
