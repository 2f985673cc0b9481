Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Identifies this machine: Value hashes (SHA-256) the identity of the parts chosen with the Use*
''' flags and returns the first ReturnLength hex digits (all 64 when ReturnLength is 0 or larger).
''' The same parts on the same machine always give the same value; another choice of parts gives
''' another value. The parts are read from what Linux exposes to every user: /proc/cpuinfo (CPU),
''' /sys/class/dmi/id (BIOS and base board, with /etc/machine-id), the physical block devices of
''' /sys/block (disks), the display controllers of /sys/bus/pci (video) and the MAC addresses of the
''' physical network interfaces of /sys/class/net. A part that cannot be read counts as empty.
''' </summary>
Public Class FingerPrint

    Public Property UseCpuID As Boolean
    Public Property UseBiosID As Boolean
    Public Property UseBaseID As Boolean
    Public Property UseDiskID As Boolean
    Public Property UseVideoID As Boolean
    Public Property UseMacID As Boolean
    Public Property ReturnLength As Integer

    Public Function Value() As String
        Dim id As New StringBuilder()
        If UseCpuID Then id.Append("CPU>").Append(CpuId())
        If UseBiosID Then id.Append("BIOS>").Append(ReadFiles("/sys/class/dmi/id", "bios_vendor", "bios_version", "bios_date"))
        If UseBaseID Then id.Append("BASE>").Append(ReadFiles("/sys/class/dmi/id", "board_vendor", "board_name", "board_version")).Append(ReadFiles("/etc", "machine-id"))
        If UseDiskID Then id.Append("DISK>").Append(DiskId())
        If UseVideoID Then id.Append("VIDEO>").Append(VideoId())
        If UseMacID Then id.Append("MAC>").Append(MacId())

        Dim hash As String
        Using sha As SHA256 = SHA256.Create()
            hash = BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(id.ToString()))).Replace("-", "")
        End Using
        If ReturnLength > 0 AndAlso ReturnLength < hash.Length Then hash = hash.Substring(0, ReturnLength)
        Return hash
    End Function

    ''' <summary>Vendor, family, model, name and stepping of the first processor (no clock or flags).</summary>
    Private Shared Function CpuId() As String
        Dim sb As New StringBuilder()
        Try
            For Each line As String In File.ReadAllLines("/proc/cpuinfo")
                If line.Trim() = "" Then Exit For
                Dim key As String = line.Split(":"c)(0).Trim()
                If key = "vendor_id" OrElse key = "cpu family" OrElse key = "model" OrElse key = "model name" OrElse key = "stepping" Then sb.Append(line.Trim()).Append(";")
            Next
        Catch ex As Exception
        End Try
        Return sb.ToString()
    End Function

    Private Shared Function DiskId() As String
        Dim sb As New StringBuilder()
        For Each dev As String In SortedEntries("/sys/block")
            If Directory.Exists(Path.Combine(dev, "device")) Then
                sb.Append(Path.GetFileName(dev)).Append("=").Append(ReadFiles(dev, "device/model", "device/serial", "serial", "device/wwid"))
            End If
        Next
        Return sb.ToString()
    End Function

    Private Shared Function VideoId() As String
        Dim sb As New StringBuilder()
        For Each dev As String In SortedEntries("/sys/bus/pci/devices")
            If ReadFiles(dev, "class").StartsWith("0x03") Then sb.Append(ReadFiles(dev, "vendor", "device", "subsystem_vendor", "subsystem_device"))
        Next
        Return sb.ToString()
    End Function

    Private Shared Function MacId() As String
        Dim sb As New StringBuilder()
        For Each dev As String In SortedEntries("/sys/class/net")
            ' Only interfaces backed by a device; virtual ones (lo, bridges, veth) come and go.
            If Directory.Exists(Path.Combine(dev, "device")) Then sb.Append(ReadFiles(dev, "address"))
        Next
        Return sb.ToString()
    End Function

    Private Shared Function SortedEntries(folder As String) As String()
        Try
            Dim entries As String() = Directory.GetFileSystemEntries(folder)
            Array.Sort(entries, StringComparer.Ordinal)
            Return entries
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    ''' <summary>The trimmed contents of the named files, each followed by ";"; unreadable ones are empty.</summary>
    Private Shared Function ReadFiles(folder As String, ParamArray names As String()) As String
        Dim sb As New StringBuilder()
        For Each name As String In names
            Try
                sb.Append(File.ReadAllText(Path.Combine(folder, name)).Trim())
            Catch ex As Exception
            End Try
            sb.Append(";")
        Next
        Return sb.ToString()
    End Function

End Class
