' Stand-in for WMI scripting (WbemScripting.SWbemLocator), which these machines lack and which
' Mono's System.Management does not implement: CreateObject("WbemScripting.SWbemLocator") gets
' this instead. Only the members SendToVB calls are here. It answers the classes and properties
' the save handlers ask for from what Linux tells of the machine: /etc/os-release,
' /etc/machine-id, /proc/cpuinfo, the DMI ids and block-device serials in /sys, and the file
' system ids in /dev/disk/by-uuid; empty where the machine has none.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace WbemScripting

    <ProgId("WbemScripting.SWbemLocator")>
    Public Class SWbemLocator
        ' Only this machine is answered for, whatever server and namespace are named.
        Public Function ConnectServer(Optional strServer As String = ".", Optional strNamespace As String = "root\cimv2") As SWbemServices
            Return New SWbemServices()
        End Function
    End Class

    Public Class SWbemServices

        ' Bits 0 to 31 of the feature flags CPUID leaf 1 gives in EDX, by their names in /proc/cpuinfo.
        Private Shared ReadOnly EdxFlags As String() = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce",
            "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "",
            "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}

        ''' <summary>
        ''' "SELECT property FROM class": one object for each instance of the class, holding that property.
        ''' </summary>
        Public Function ExecQuery(strQuery As String) As List(Of SWbemObject)
            Dim query As Match = Regex.Match(strQuery, "^\s*SELECT\s+(\w+)\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase)
            If Not query.Success Then Throw New ArgumentException("Invalid query: " & strQuery)
            Dim sProperty As String = query.Groups(1).Value
            Return Instances(query.Groups(2).Value.ToLowerInvariant(), sProperty.ToLowerInvariant()).
                Select(Function(v) New SWbemObject(sProperty, v)).ToList()
        End Function

        ' The property's value on each instance of the class.
        Private Shared Function Instances(sClass As String, sProperty As String) As IEnumerable(Of String)
            Select Case sClass & "." & sProperty
                Case "win32_computersystem.model", "win32_computersystemproduct.name"
                    Return {ReadText("/sys/class/dmi/id/product_name")}
                Case "win32_computersystemproduct.uuid"
                    Return {ReadText("/sys/class/dmi/id/product_uuid").ToUpperInvariant()}
                Case "win32_computersystemproduct.identifyingnumber", "win32_bios.serialnumber"
                    Return {ReadText("/sys/class/dmi/id/product_serial")}
                Case "win32_processor.processorid"
                    Return {ProcessorId()}
                Case "win32_operatingsystem.name"
                    Return {Regex.Match(ReadText("/etc/os-release"), "^PRETTY_NAME=""?([^""\n]*)", RegexOptions.Multiline).Groups(1).Value}
                Case "win32_operatingsystem.serialnumber"
                    Return {ReadText("/etc/machine-id")}
                Case "win32_diskdrive.serialnumber", "win32_physicalmedia.serialnumber"
                    ' Each disk whose driver tells its serial, in the device's folder or its own.
                    Return Directory.GetDirectories("/sys/block").OrderBy(Function(d) d).
                        Select(Function(d) ReadText(Path.Combine(d, "device/serial")) & ReadText(Path.Combine(d, "serial"))).
                        Where(Function(s) s <> "").ToList()
                Case "win32_logicaldisk.volumeserialnumber"
                    If Not Directory.Exists("/dev/disk/by-uuid") Then Return {}
                    Return Directory.GetFileSystemEntries("/dev/disk/by-uuid").Select(Function(p) Path.GetFileName(p).ToUpperInvariant()).OrderBy(Function(s) s).ToList()
            End Select
            Throw New ArgumentException("Invalid class or property: " & sClass & "." & sProperty)
        End Function

        ' As Windows gives it: the EDX feature flags, then the EAX signature (stepping, model,
        ' family and their extended bits) of CPUID leaf 1, in hex. "" where cpuinfo has no x86 family.
        Private Shared Function ProcessorId() As String
            Dim cpuinfo As String = ReadText("/proc/cpuinfo")
            Dim field = Function(name As String) Regex.Match(cpuinfo, "^" & name & "\s*:\s*(.*)$", RegexOptions.Multiline).Groups(1).Value.Trim()
            If field("cpu family") = "" Then Return ""
            Dim family As Integer = CInt(field("cpu family")), model As Integer = CInt(field("model")), stepping As Integer = CInt(field("stepping"))
            Dim flags As String() = field("flags").Split(" "c)
            Dim edx As Long = 0
            For bit As Integer = 0 To 31
                If EdxFlags(bit) <> "" AndAlso flags.Contains(EdxFlags(bit)) Then edx = edx Or (1L << bit)
            Next
            Dim eax As Long = stepping Or ((model And &HF) << 4) Or ((model >> 4) << 16)
            eax = eax Or (If(family < 15, family, 15) << 8) Or (If(family < 15, 0, family - 15) << 20)
            Return edx.ToString("X8") & eax.ToString("X8")
        End Function

        ' A file's text, trimmed; "" where it is missing or may not be read.
        Private Shared Function ReadText(sPath As String) As String
            Try
                Return File.ReadAllText(sPath).Trim()
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                Return ""
            End Try
        End Function
    End Class

    Public Class SWbemObject
        Private ReadOnly m_Name As String
        Private ReadOnly m_Value As String

        Friend Sub New(name As String, value As String)
            m_Name = name
            m_Value = value
        End Sub

        ' Only the property the query selected is held.
        Public Function Properties_(strName As String) As SWbemProperty
            If Not String.Equals(strName, m_Name, StringComparison.OrdinalIgnoreCase) Then Throw New KeyNotFoundException("Not found: " & strName)
            Return New SWbemProperty(m_Value)
        End Function
    End Class

    Public Class SWbemProperty
        Public ReadOnly Property Value As Object

        Friend Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class
End Namespace
