' Stand-in for WMI (System.Management), which Mono does not implement. Unsigned, so Mono loads it
' from beside the program in place of its own. It answers the queries that SaveMail makes from
' this machine's own data:
'   Win32_Processor         ProcessorId, from /proc/cpuinfo (CPUID leaf 1: EDX flags, EAX signature)
'   Win32_NetworkAdapter    MACAddress and PhysicalAdapter, from /sys/class/net (physical: has a device)
'   Win32_OperatingSystem   Caption, ServicePackMajorVersion, Version, WindowsDirectory,
'                           SystemDirectory, SystemDrive: the nearest counterparts on Linux
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private ReadOnly _Query As String

        Public Sub New(ByVal queryString As String)
            _Query = queryString
        End Sub

        ''' <summary>
        ''' Runs "SELECT * | Name[, Name] FROM Class [WHERE Name=Value]".
        ''' </summary>
        Public Function [Get]() As ManagementObjectCollection
            ' Only one optional WHERE test of the form Name = Value is understood, with none of
            ' the AND, OR or LIKE that real WQL allows, and every class but the three below is
            ' refused.
            Dim Parts As Match = Regex.Match(_Query, "^\s*SELECT\s+(.+?)\s+FROM\s+(\w+)(?:\s+WHERE\s+(\w+)\s*=\s*'?([^']*?)'?\s*)?$", RegexOptions.IgnoreCase)
            Dim Objects As IEnumerable(Of ManagementObject)
            Dim Names As String() = Parts.Groups(1).Value.Split(","c).Select(Function(n) n.Trim()).ToArray()

            If Not Parts.Success Then Throw New ManagementException("Ungültige Abfrage: " & _Query)
            Select Case Parts.Groups(2).Value.ToLowerInvariant()
                Case "win32_processor"
                    Objects = MachineData.Processors()
                Case "win32_networkadapter"
                    Objects = MachineData.NetworkAdapters()
                Case "win32_operatingsystem"
                    Objects = {MachineData.OperatingSystem()}
                Case Else
                    Throw New ManagementException("Ungültige Klasse: " & Parts.Groups(2).Value)
            End Select
            If Parts.Groups(3).Success Then
                Objects = Objects.Where(Function(o) String.Equals(Convert.ToString(o(Parts.Groups(3).Value)), Parts.Groups(4).Value, StringComparison.OrdinalIgnoreCase))
            End If
            If Names(0) <> "*" Then Objects = Objects.Select(Function(o) o.Select(Names))
            Return New ManagementObjectCollection(Objects.ToList())
        End Function

        ''' <summary>
        ''' Dispose does nothing here; the real searcher releases the WMI resources behind it.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class ManagementException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly _Items As List(Of ManagementObject)

        Friend Sub New(ByVal Items As List(Of ManagementObject))
            _Items = Items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _Items.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class ManagementObject

        Private ReadOnly _Properties As New List(Of PropertyData)

        Friend Sub Add(ByVal Name As String, ByVal Value As Object)
            _Properties.Add(New PropertyData(Name, Value))
        End Sub

        Friend Function [Select](ByVal Names As String()) As ManagementObject
            Dim Result As New ManagementObject
            For Each Name As String In Names
                Result.Add(Name, Me(Name))
            Next
            Return Result
        End Function

        Public ReadOnly Property Properties As IEnumerable
            Get
                Return _Properties
            End Get
        End Property

        ''' <summary>A property by name, ignoring case as WMI does.</summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim Found As PropertyData = _Properties.FirstOrDefault(Function(p) String.Equals(p.Name, propertyName, StringComparison.OrdinalIgnoreCase))
                If Found Is Nothing Then Throw New ManagementException("Nicht gefunden: " & propertyName)
                Return Found.Value
            End Get
        End Property

    End Class

    Public Class PropertyData

        Friend Sub New(ByVal Name As String, ByVal Value As Object)
            Me.Name = Name
            Me.Value = Value
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object

    End Class

    Friend Module MachineData

        ' The names of CPUID leaf 1's EDX bits as /proc/cpuinfo lists them; Nothing for reserved bits.
        Private ReadOnly _EdxFlags As String() = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", Nothing, "sep",
                                                   "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", Nothing, "dts", "acpi",
                                                   "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}

        ''' <summary>One object per physical processor, with ProcessorId as WMI forms it: EDX then EAX in hex.</summary>
        Friend Function Processors() As List(Of ManagementObject)
            Dim Result As New List(Of ManagementObject)
            Dim Seen As New HashSet(Of String)

            For Each Block As String In Regex.Split(File.ReadAllText("/proc/cpuinfo"), "\n\s*\n")
                Dim Fields As Dictionary(Of String, String) = Block.Split(ControlChars.Lf).Where(Function(l) l.Contains(":")).
                    ToDictionary(Function(l) l.Substring(0, l.IndexOf(":"c)).Trim(), Function(l) l.Substring(l.IndexOf(":"c) + 1).Trim(), StringComparer.OrdinalIgnoreCase)
                If Not Fields.ContainsKey("processor") OrElse Not Seen.Add(If(Fields.ContainsKey("physical id"), Fields("physical id"), "0")) Then Continue For
                Dim Processor As New ManagementObject
                Processor.Add("ProcessorId", ProcessorId(Fields))
                Result.Add(Processor)
            Next
            Return Result
        End Function

        Private Function ProcessorId(ByVal Fields As Dictionary(Of String, String)) As String
            Dim Family, Model, Stepping As Integer
            Dim Eax, Edx As UInteger
            Dim Flags As String()

            If Not (Fields.ContainsKey("flags") AndAlso Integer.TryParse(Fields("cpu family"), Family) AndAlso
                    Integer.TryParse(Fields("model"), Model) AndAlso Integer.TryParse(Fields("stepping"), Stepping)) Then Return Nothing
            Flags = Fields("flags").Split(" "c)
            For Bit As Integer = 0 To 31
                If _EdxFlags(Bit) IsNot Nothing AndAlso Flags.Contains(_EdxFlags(Bit)) Then Edx = Edx Or (1UI << Bit)
            Next
            ' EAX is rebuilt from the family, model and stepping that /proc/cpuinfo lists, with
            ' the processor-type bits left zero, and EDX from the flag names, where WMI reports
            ' what CPUID returns. Example: family 6, model 158, stepping 10 gives 000906EA.
            Eax = CUInt(Stepping And &HF) Or CUInt((Model And &HF) << 4) Or CUInt(Math.Min(Family, 15) << 8) Or
                  CUInt((Model >> 4) << 16) Or CUInt(Math.Max(Family - 15, 0) << 20)
            Return Edx.ToString("X8") & Eax.ToString("X8")
        End Function

        Friend Function NetworkAdapters() As List(Of ManagementObject)
            Dim Result As New List(Of ManagementObject)

            For Each Interface_ As String In Directory.GetDirectories("/sys/class/net").OrderBy(Function(d) d, StringComparer.Ordinal)
                Dim Adapter As New ManagementObject
                Dim Address As String = ReadLine(Path.Combine(Interface_, "address"))
                If String.IsNullOrEmpty(Address) OrElse Address = "00:00:00:00:00:00" Then Address = Nothing
                Adapter.Add("MACAddress", If(Address Is Nothing, Nothing, Address.ToUpperInvariant()))
                Adapter.Add("PhysicalAdapter", Directory.Exists(Path.Combine(Interface_, "device")))
                Result.Add(Adapter)
            Next
            Return Result
        End Function

        Friend Function OperatingSystem() As ManagementObject
            Dim System_ As New ManagementObject
            Dim PrettyName As String = File.ReadAllLines("/etc/os-release").Where(Function(l) l.StartsWith("PRETTY_NAME=")).
                Select(Function(l) l.Substring(12).Trim(""""c)).DefaultIfEmpty(Environment.OSVersion.ToString()).First()

            System_.Add("Caption", PrettyName)
            ' Linux has no service packs.
            System_.Add("ServicePackMajorVersion", 0)
            System_.Add("Version", ReadLine("/proc/sys/kernel/osrelease"))
            ' These are fixed Linux paths, while WMI gives the machine's Windows folders and its
            ' system drive letter.
            System_.Add("WindowsDirectory", "/usr")
            System_.Add("SystemDirectory", "/usr/bin")
            System_.Add("SystemDrive", "/")
            Return System_
        End Function

        Private Function ReadLine(ByVal Filename As String) As String
            If Not File.Exists(Filename) Then Return Nothing
            Return File.ReadAllText(Filename).Trim()
        End Function

    End Module

End Namespace
