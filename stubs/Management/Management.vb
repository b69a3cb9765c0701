' Stand-in for System.Management (WMI), compiled into the program.
' Mono's own System.Management throws NotImplementedException, so these source types take its place.
' Only what the programs call: ManagementObjectSearcher(query).Get(), ManagementClass(name).GetInstances(),
' For Each over ManagementObjectCollection, obj("Prop") and obj.Properties.Item("Prop").Value.
' The WMI classes the programs read are answered from this machine:
'   Win32_OperatingSystem  Version (kernel version), ServicePackMajorVersion, ServicePackMinorVersion (0, Linux has none)
'   Win32_Processor        AddressWidth (64 or 32), one instance per physical package in /proc/cpuinfo
'   Win32_DiskDrive        SerialNumber, one instance per disk in /sys/block (Nothing where the disk gives none)
'   Win32_PhysicalMedia    SerialNumber, as Win32_DiskDrive
' Any other class has no instances.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO

Namespace Global.System.Management

    Public Class PropertyData
        Private ReadOnly m_name As String
        Private ReadOnly m_value As Object

        Friend Sub New(ByVal name As String, ByVal value As Object)
            m_name = name
            m_value = value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_name
            End Get
        End Property

        Public ReadOnly Property Value() As Object
            Get
                Return m_value
            End Get
        End Property
    End Class

    Public Class PropertyDataCollection
        Implements IEnumerable

        Private ReadOnly m_items As New Dictionary(Of String, PropertyData)(StringComparer.OrdinalIgnoreCase)

        Friend Sub Add(ByVal name As String, ByVal value As Object)
            m_items(name) = New PropertyData(name, value)
        End Sub

        ' Like WMI, a name the class does not have is an error ("Not found").
        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                If Not m_items.ContainsKey(propertyName) Then
                    Throw New ManagementException("Not found")
                End If
                Return m_items(propertyName)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.Values.GetEnumerator()
        End Function
    End Class

    Public Class ManagementException
        Inherits SystemException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ManagementBaseObject
        Private ReadOnly m_properties As New PropertyDataCollection()

        Public ReadOnly Property Properties() As PropertyDataCollection
            Get
                Return m_properties
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return m_properties(propertyName).Value
            End Get
        End Property

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            Return m_properties(propertyName).Value
        End Function
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject

        Friend Sub New(ByVal ParamArray namesAndValues() As Object)
            For i As Integer = 0 To namesAndValues.Length - 2 Step 2
                Properties.Add(CStr(namesAndValues(i)), namesAndValues(i + 1))
            Next
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly m_items As List(Of ManagementObject)

        Friend Sub New(ByVal items As List(Of ManagementObject))
            m_items = items
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly m_query As String

        Public Sub New(ByVal queryString As String)
            m_query = queryString
        End Sub

        ' Only "SELECT ... FROM ClassName" is understood; a WHERE part is not applied.
        Public Function [Get]() As ManagementObjectCollection
            Dim words() As String = m_query.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim className As String = ""
            For i As Integer = 0 To words.Length - 2
                If String.Equals(words(i), "FROM", StringComparison.OrdinalIgnoreCase) Then
                    className = words(i + 1)
                    Exit For
                End If
            Next
            Return New ManagementObjectCollection(ThisMachine.Instances(className))
        End Function
    End Class

    Public Class ManagementClass
        Private ReadOnly m_className As String

        Public Sub New(ByVal path As String)
            m_className = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Return New ManagementObjectCollection(ThisMachine.Instances(m_className))
        End Function
    End Class

    ''' <summary>
    ''' Reads the answers for the WMI classes above from this machine.
    ''' </summary>
    Friend Module ThisMachine

        Friend Function Instances(ByVal className As String) As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            Select Case className.ToLowerInvariant()
                Case "win32_operatingsystem"
                    list.Add(New ManagementObject("Version", Environment.OSVersion.Version.ToString(), _
                                                  "ServicePackMajorVersion", CUShort(0), _
                                                  "ServicePackMinorVersion", CUShort(0)))
                Case "win32_processor"
                    Dim width As UShort = If(Environment.Is64BitOperatingSystem, CUShort(64), CUShort(32))
                    For i As Integer = 1 To ProcessorPackages()
                        list.Add(New ManagementObject("AddressWidth", width))
                    Next
                Case "win32_diskdrive", "win32_physicalmedia"
                    For Each disk As String In Disks()
                        list.Add(New ManagementObject("SerialNumber", DiskSerial(disk)))
                    Next
            End Select
            Return list
        End Function

        ' Distinct "physical id" lines of /proc/cpuinfo; at least one.
        Private Function ProcessorPackages() As Integer
            Dim ids As New HashSet(Of String)
            If File.Exists("/proc/cpuinfo") Then
                For Each line As String In File.ReadAllLines("/proc/cpuinfo")
                    If line.StartsWith("physical id") Then ids.Add(line)
                Next
            End If
            Return Math.Max(1, ids.Count)
        End Function

        ' Block devices backed by a device (so no loop, ram, zram or dm devices), without optical drives.
        Private Function Disks() As List(Of String)
            Dim list As New List(Of String)
            If Directory.Exists("/sys/block") Then
                For Each dir As String In Directory.GetDirectories("/sys/block")
                    Dim name As String = Path.GetFileName(dir)
                    If Directory.Exists(Path.Combine(dir, "device")) AndAlso Not name.StartsWith("sr") Then
                        list.Add(dir)
                    End If
                Next
            End If
            list.Sort(StringComparer.Ordinal)
            Return list
        End Function

        ' The disk's own serial (virtio, NVMe, SCSI/SATA unit serial page 0x80); Nothing when it gives none.
        Private Function DiskSerial(ByVal dir As String) As String
            For Each f As String In New String() {"serial", "device/serial"}
                Dim p As String = Path.Combine(dir, f)
                If File.Exists(p) Then
                    Dim s As String = ReadText(p)
                    If s <> "" Then Return s
                End If
            Next
            Dim pg80 As String = Path.Combine(dir, "device/vpd_pg80")
            If File.Exists(pg80) Then
                Try
                    Dim b() As Byte = File.ReadAllBytes(pg80)
                    If b.Length > 4 Then
                        Dim s As String = Text.Encoding.ASCII.GetString(b, 4, b.Length - 4).Trim(ControlChars.NullChar, " "c)
                        If s <> "" Then Return s
                    End If
                Catch ex As Exception
                End Try
            End If
            Return Nothing
        End Function

        Private Function ReadText(ByVal p As String) As String
            Try
                Return File.ReadAllText(p).Trim()
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Module

End Namespace
