' Stand-in for the COM object "Scripting.FileSystemObject" (Windows Script Runtime), compiled into the program.
' There is no COM under Mono: its Interaction.CreateObject makes a class of the program whose ProgId attribute
' (or full name) is the ProgId asked for, so CreateObject("Scripting.FileSystemObject") makes this class.
' Only the members the programs call late bound: GetDriveName, GetDrive, Drive.IsReady, Drive.SerialNumber.
' On Linux the "drive" of a path is the mount that holds it (from /proc/self/mountinfo). Its SerialNumber is
' read from that filesystem: the last 8 hex digits of its UUID from the udev database (for FAT and NTFS that is
' the Windows volume serial), otherwise the low 32 bits of statvfs f_fsid (for ext4 taken from its UUID).
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        ''' <summary>
        ''' The mount point holding the path, e.g. "/" for "/work/app/Registration.exe".
        ''' </summary>
        Public Function GetDriveName(ByVal path As String) As String
            Return Drive.MountOf(path)(0)
        End Function

        ''' <summary>
        ''' The drive (mount) holding the given mount point or path.
        ''' </summary>
        Public Function GetDrive(ByVal driveSpec As String) As Drive
            Return New Drive(Drive.MountOf(driveSpec))
        End Function
    End Class

    Public Class Drive
        Private ReadOnly m_root As String
        Private ReadOnly m_devNum As String

        ' mount = {mount point, "major:minor"}
        Friend Sub New(ByVal mount() As String)
            m_root = mount(0)
            m_devNum = mount(1)
        End Sub

        Public ReadOnly Property Path() As String
            Get
                Return m_root
            End Get
        End Property

        Public ReadOnly Property IsReady() As Boolean
            Get
                Return Directory.Exists(m_root)
            End Get
        End Property

        ''' <summary>
        ''' A signed 32-bit number, as the FileSystemObject gives it (so it can be negative).
        ''' </summary>
        Public ReadOnly Property SerialNumber() As Integer
            Get
                ' The udev database holds the filesystem UUID (what /dev/disk/by-uuid is made from).
                Dim udev As String = "/run/udev/data/b" & m_devNum
                If File.Exists(udev) Then
                    For Each line As String In File.ReadAllLines(udev)
                        If line.StartsWith("E:ID_FS_UUID=") Then
                            Dim hex As String = line.Substring(13).Replace("-", "")
                            If hex.Length >= 8 Then
                                Return Convert.ToInt32(hex.Substring(hex.Length - 8), 16)
                            End If
                        End If
                    Next
                End If
                ' struct statvfs on 64-bit Linux: eight 8-byte fields, then f_fsid.
                Dim buf As IntPtr = Marshal.AllocHGlobal(256)
                Try
                    If statvfs(m_root, buf) <> 0 Then
                        Throw New IOException("Device unavailable: " & m_root)
                    End If
                    Return Marshal.ReadInt32(buf, 8 * IntPtr.Size)
                Finally
                    Marshal.FreeHGlobal(buf)
                End Try
            End Get
        End Property

        <DllImport("libc", CharSet:=CharSet.Ansi, SetLastError:=True)>
        Private Shared Function statvfs(ByVal path As String, ByVal buf As IntPtr) As Integer
        End Function

        ''' <summary>
        ''' {mount point, "major:minor"} of the mount holding the path: the longest mount point that
        ''' contains it, the later mount winning.
        ''' </summary>
        Friend Shared Function MountOf(ByVal path As String) As String()
            Dim full As String = System.IO.Path.GetFullPath(path.Replace("\"c, "/"c))
            Dim best() As String = New String() {"/", ""}
            Dim bestLen As Integer = -1
            For Each line As String In File.ReadAllLines("/proc/self/mountinfo")
                Dim f() As String = line.Split(" "c)
                If f.Length < 5 Then Continue For
                ' Spaces and the like in a mount point are written as octal escapes (\040).
                Dim mp As String = System.Text.RegularExpressions.Regex.Replace(f(4), "\\([0-7]{3})", _
                    Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 8)).ToString())
                Dim holds As Boolean = mp = "/" OrElse full = mp OrElse full.StartsWith(mp & "/")
                If holds AndAlso mp.Length >= bestLen Then
                    best = New String() {mp, f(2)}
                    bestLen = mp.Length
                End If
            Next
            Return best
        End Function
    End Class

End Namespace
