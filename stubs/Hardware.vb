' Stand-in for System.Ninja.Hardware, the host program's hardware library, which reads Windows' WMI.
' Only the members that SystemAnalysis calls are here. They read this machine instead: /proc and /sys
' (under the folder named by the environment variable HARDWARE_ROOT, "/" when it is not set, so that
' a run can present a made-up machine), the drives, the screen and the environment. A value that the
' machine does not expose is Nothing.
Namespace System.Ninja.Hardware

    Public Class HardWareInfo

        ''' <summary>The file's text without its outer white space; Nothing when it can't be read.</summary>
        Private Shared Function Read(ByVal path As String) As String
            Try
                Return File.ReadAllText(FullPath(path)).Trim()
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Shared Function FullPath(ByVal path As String) As String
            Return IO.Path.Combine(If(Environment.GetEnvironmentVariable("HARDWARE_ROOT"), "/"), path)
        End Function

        ''' <summary>The names in a folder that match the pattern, sorted; none when it does not exist.</summary>
        Private Shared Function Names(ByVal folder As String, ByVal pattern As String) As List(Of String)
            Dim found As New List(Of String)
            If Directory.Exists(FullPath(folder)) Then
                For Each entry As String In Directory.GetFileSystemEntries(FullPath(folder))
                    If Text.RegularExpressions.Regex.IsMatch(IO.Path.GetFileName(entry), pattern) Then found.Add(IO.Path.GetFileName(entry))
                Next
            End If
            found.Sort(StringComparer.Ordinal)
            Return found
        End Function

        ''' <summary>The value of "key: value" (cpuinfo, meminfo) or "KEY=value" (uevent) lines.</summary>
        Private Shared Function Field(ByVal lines As String, ByVal key As String) As String
            If lines Is Nothing Then Return Nothing
            Dim match = Text.RegularExpressions.Regex.Match(lines, "^" & key & "\s*[:=][ \t]*(.*)$", Text.RegularExpressions.RegexOptions.Multiline)
            Return If(match.Success, match.Groups(1).Value.Trim(), Nothing)
        End Function

        ''' <summary>The leading number of a text such as "1024K" or "8388608 kB" times unit.</summary>
        Private Shared Function Scaled(ByVal value As String, ByVal unit As Long) As String
            Dim match = Text.RegularExpressions.Regex.Match(If(value, ""), "^\d+")
            Return If(match.Success, CStr(CLng(match.Value) * unit), Nothing)
        End Function

        ''' <summary>The mount point of a device, or with from_point the device mounted at a point.</summary>
        Private Shared Function Mount(ByVal name As String, ByVal from_point As Boolean) As String
            For Each line As String In If(Read("proc/mounts"), "").Split(ControlChars.Lf)
                Dim parts As String() = line.Split(" "c)
                If parts.Length > 1 AndAlso parts(If(from_point, 1, 0)) = name Then Return parts(If(from_point, 0, 1))
            Next
            Return Nothing
        End Function

        ''' <summary>The file's bytes; none when it can't be read.</summary>
        Private Shared Function ReadBytes(ByVal path As String) As Byte()
            Try
                Return File.ReadAllBytes(FullPath(path))
            Catch ex As Exception
                Return New Byte() {}
            End Try
        End Function

        ''' <summary>The formatted part of the first SMBIOS structure of the type; Nothing without one.</summary>
        Private Shared Function DmiStructure(ByVal type As Byte) As Byte()
            Dim table As Byte() = ReadBytes("sys/firmware/dmi/tables/DMI")
            Dim at As Integer = 0
            Do While at + 4 <= table.Length
                Dim length As Integer = table(at + 1)
                If table(at) = type Then
                    Dim formatted(length - 1) As Byte
                    Array.Copy(table, at, formatted, 0, Math.Min(length, table.Length - at))
                    Return formatted
                End If
                ' The structure's strings follow its formatted part and end with two zero bytes.
                at += length
                Do While at + 1 < table.Length AndAlso Not (table(at) = 0 AndAlso table(at + 1) = 0)
                    at += 1
                Loop
                at += 2
            Loop
            Return Nothing
        End Function

        ''' <summary>The kernel's name for the device's bus id (PCI, virtio, ...) of a /sys folder.</summary>
        Private Shared Function ModAlias(ByVal folder As String) As String
            Return Read(folder & "/device/modalias")
        End Function

        ''' <summary>A processor package (a "physical id" of /proc/cpuinfo); ids are "CPU0", "CPU1", ...</summary>
        Public Class Cpu
            Public ReadOnly Property Name As String
            Public ReadOnly Property Status As String
            Public ReadOnly Property Manufacturer As String
            Public ReadOnly Property Caption As String
            Public ReadOnly Property Architecture As String
            Public ReadOnly Property NumberofCores As String
            Public ReadOnly Property ProcessorType As String
            Public ReadOnly Property AddressWidth As String
            Public ReadOnly Property Availability As String
            Public ReadOnly Property CurrentClockSpeed As String
            Public ReadOnly Property MaxClockSpeed As String
            Public ReadOnly Property CurrentVoltage As String
            Public ReadOnly Property DataWidth As String
            Public ReadOnly Property DeviceID As String
            Public ReadOnly Property ExternalClockFreq As String
            Public ReadOnly Property L2CacheSize As String
            Public ReadOnly Property L2CacheSpeed As String
            Public ReadOnly Property L3CacheSize As String
            Public ReadOnly Property L3CacheSpeed As String
            Public ReadOnly Property PowerManagementSupported As String
            Public ReadOnly Property Socket As String
            Public ReadOnly Property VoltageCap As String

            Private Shared Function Packages() As List(Of String)
                Return New List(Of String)(If(Read("proc/cpuinfo"), "").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries))
            End Function

            Public Shared ReadOnly Property CpusList As List(Of String)
                Get
                    Dim ids As New List(Of String)
                    For Each package As String In Packages()
                        Dim id As String = "CPU" & If(Field(package, "physical id"), "0")
                        If Not ids.Contains(id) Then ids.Add(id)
                    Next
                    Return ids
                End Get
            End Property

            ''' <summary>
            ''' Status, ProcessorType, Availability, CurrentVoltage, ExternalClockFreq,
            ''' L2CacheSpeed, L3CacheSpeed, Socket and VoltageCap are never assigned, so they stay
            ''' Nothing on every machine, whereas WMI's Win32_Processor reports such values. The
            ''' clock, cache and power-management values are read from cpu0 whatever package id is
            ''' passed, where WMI gives each processor its own.
            ''' </summary>
            Public Sub New(ByVal id As String)
                Dim info As String = Packages().Find(Function(p) "CPU" & If(Field(p, "physical id"), "0") = id)
                _DeviceID = id
                _Name = Field(info, "model name")
                _Manufacturer = Field(info, "vendor_id")
                _Caption = If(Field(info, "cpu family") Is Nothing, Nothing, "Family " & Field(info, "cpu family") & " Model " & Field(info, "model") & " Stepping " & Field(info, "stepping"))
                _Architecture = Read("proc/sys/kernel/arch")
                _NumberofCores = Field(info, "cpu cores")
                _AddressWidth = If(Environment.Is64BitOperatingSystem, "64", "32")
                _DataWidth = If(Field(info, "flags") Is Nothing, Nothing, If((" " & Field(info, "flags") & " ").Contains(" lm "), "64", "32"))
                Dim mhz As String = Field(info, "cpu MHz")
                _CurrentClockSpeed = If(mhz Is Nothing, Nothing, CStr(CLng(Val(mhz))))
                Dim khz As String = Read("sys/devices/system/cpu/cpu0/cpufreq/cpuinfo_max_freq")
                _MaxClockSpeed = If(khz Is Nothing, Nothing, CStr(CLng(khz) \ 1000))
                _L2CacheSize = Scaled(Read("sys/devices/system/cpu/cpu0/cache/index2/size"), 1)
                _L3CacheSize = Scaled(Read("sys/devices/system/cpu/cpu0/cache/index3/size"), 1)
                _PowerManagementSupported = Directory.Exists(FullPath("sys/devices/system/cpu/cpu0/cpufreq")).ToString()
            End Sub
        End Class

        ''' <summary>A disk of /sys/block that sits on a device (loop and RAM disks do not); ids are its name.</summary>
        Public Class Hdd
            Public ReadOnly Property Caption As String
            Public ReadOnly Property Model As String
            Public ReadOnly Property BytesPerSector As String
            Public ReadOnly Property FirmwareRevision As String
            Public ReadOnly Property InterfaceType As String
            Public ReadOnly Property MediaType As String
            Public ReadOnly Property Partitions As String
            Public ReadOnly Property PNPDeviceID As String
            Public ReadOnly Property SectorsPerTrack As String
            Public ReadOnly Property SerialNumber As String
            Public ReadOnly Property TotalCylinders As String
            Public ReadOnly Property TotalHeads As String
            Public ReadOnly Property TotalSectors As String
            Public ReadOnly Property TotalTracks As String
            Public ReadOnly Property TracksPerCylinder As String
            Public ReadOnly Property TotalSizeInBytes As String

            Public Shared ReadOnly Property DrivesList As List(Of String)
                Get
                    Return Names("sys/block", ".").FindAll(Function(name) Directory.Exists(FullPath("sys/block/" & name & "/device")))
                End Get
            End Property

            Public Sub New(ByVal id As String)
                setDeviceID(id)
            End Sub

            ''' <summary>
            ''' SectorsPerTrack, TotalCylinders, TotalHeads, TotalTracks and TracksPerCylinder are
            ''' never set here, where WMI's Win32_DiskDrive reports disk geometry. InterfaceType is
            ''' the kernel driver's name rather than a bus kind such as IDE, SCSI or USB.
            ''' PNPDeviceID is the kernel modalias rather than a Windows device instance path.
            ''' </summary>
            Public Sub setDeviceID(ByVal id As String)
                Dim folder As String = "sys/block/" & id
                _Model = Read(folder & "/device/model")
                _Caption = If(_Model, id)
                _FirmwareRevision = If(Read(folder & "/device/rev"), Read(folder & "/device/firmware_rev"))
                _SerialNumber = If(Read(folder & "/serial"), Read(folder & "/device/serial"))
                _InterfaceType = Field(Read(folder & "/device/uevent"), "DRIVER")
                _MediaType = Read(folder & "/removable")
                If _MediaType IsNot Nothing Then _MediaType = If(_MediaType = "1", "Removable media", "Fixed hard disk media")
                _Partitions = Names(folder, ".").FindAll(Function(name) File.Exists(FullPath(folder & "/" & name & "/partition"))).Count.ToString()
                _PNPDeviceID = ModAlias(folder)
                _BytesPerSector = Read(folder & "/queue/logical_block_size")
                ' The size file counts 512-byte units whatever the sector size.
                _TotalSizeInBytes = Scaled(Read(folder & "/size"), 512)
                _TotalSectors = If(_TotalSizeInBytes Is Nothing OrElse _BytesPerSector Is Nothing, Nothing, CStr(CLng(_TotalSizeInBytes) \ CLng(_BytesPerSector)))
            End Sub
        End Class

        ''' <summary>A mounted file system as the drives list gives it; ids are its mount point.</summary>
        Public Class LogicalDisk
            Public ReadOnly Property Caption As String
            Public ReadOnly Property Description As String
            Public ReadOnly Property DriveType As String
            Public ReadOnly Property FileSystem As String
            Public ReadOnly Property VolumeSerialNumber As String
            Public ReadOnly Property TotalSize As String
            Public ReadOnly Property FreeSpace As String

            Public Shared ReadOnly Property LogicalDiskList As List(Of String)
                Get
                    Dim ids As New List(Of String)
                    For Each drive As DriveInfo In DriveInfo.GetDrives()
                        ids.Add(drive.Name)
                    Next
                    Return ids
                End Get
            End Property

            Public Sub New(ByVal id As String)
                setDeviceID(id)
            End Sub

            ''' <summary>
            ''' DriveType is the .NET DriveType name such as "Fixed", where WMI's Win32_LogicalDisk
            ''' gives a number (3 for a local disk). Description is the device mounted at the point
            ''' rather than a text such as "Local Fixed Disk". VolumeSerialNumber is never set, and
            ''' FileSystem and both sizes stay Nothing while the drive is not ready.
            ''' </summary>
            Public Sub setDeviceID(ByVal id As String)
                Dim drive As New DriveInfo(id)
                _Caption = drive.Name
                _DriveType = drive.DriveType.ToString()
                _Description = Mount(drive.Name, True)
                If drive.IsReady Then
                    _FileSystem = drive.DriveFormat
                    _TotalSize = CStr(drive.TotalSize)
                    _FreeSpace = CStr(drive.AvailableFreeSpace)
                End If
            End Sub
        End Class

        ''' <summary>A network interface of /sys/class/net; ids are its name.</summary>
        Public Class NetworkAdapter
            Public ReadOnly Property Name As String
            Public ReadOnly Property Caption As String
            Public ReadOnly Property Description As String
            Public ReadOnly Property DeviceID As String
            Public ReadOnly Property GUID As String
            Public ReadOnly Property InterfaceIndex As String
            Public ReadOnly Property MACAddress As String
            Public ReadOnly Property Manufacturer As String
            Public ReadOnly Property NetConnectionID As String
            Public ReadOnly Property PNPDeviceID As String
            Public ReadOnly Property ServiceName As String
            Public ReadOnly Property Speed As String
            Public ReadOnly Property IsNetEnabled As Boolean

            Public Shared ReadOnly Property NetworkAdapterList As List(Of String)
                Get
                    Return Names("sys/class/net", ".")
                End Get
            End Property

            Public Sub New(ByVal id As String)
                setDeviceID(id)
            End Sub

            ''' <summary>
            ''' GUID and Description are never set in this stub. Manufacturer is the raw vendor id
            ''' from the device's vendor file, where WMI's Win32_NetworkAdapter gives the maker's
            ''' name. Interfaces with no device folder, such as loopback, leave Manufacturer,
            ''' PNPDeviceID and ServiceName as Nothing.
            ''' </summary>
            Public Sub setDeviceID(ByVal id As String)
                Dim folder As String = "sys/class/net/" & id
                _DeviceID = id
                _Name = id
                _Caption = id
                _NetConnectionID = id
                _InterfaceIndex = Read(folder & "/ifindex")
                _IsNetEnabled = Read(folder & "/operstate") = "up"
                _MACAddress = Read(folder & "/address")
                _Manufacturer = Read(folder & "/device/vendor")
                _PNPDeviceID = ModAlias(folder)
                _ServiceName = Field(Read(folder & "/device/uevent"), "DRIVER")
                ' The kernel gives Mbit/s, and -1 while there is no link.
                Dim mbits As String = Read(folder & "/speed")
                _Speed = If(mbits Is Nothing OrElse mbits.StartsWith("-"), Nothing, Scaled(mbits, 1000000))
            End Sub
        End Class

        ''' <summary>A graphics card of /sys/class/drm (card0, card1, ...); ids are "VideoController1", ...</summary>
        Public Class Gpu
            Public ReadOnly Property Name As String
            Public ReadOnly Property Caption As String
            Public ReadOnly Property DriverVersion As String
            Public ReadOnly Property AdapterDACType As String
            Public ReadOnly Property AdapterRAM As String
            Public ReadOnly Property CurrentBitsPerPixel As String
            Public ReadOnly Property CurrentHorizontalResolution As String
            Public ReadOnly Property CurrentNumberOfColors As String
            Public ReadOnly Property CurrentRefreshRate As String
            Public ReadOnly Property PNPDeviceID As String
            Public ReadOnly Property VideoModeDescription As String
            Public ReadOnly Property VideoProcessor As String

            Private Shared Function Cards() As List(Of String)
                Return Names("sys/class/drm", "^card\d+$")
            End Function

            Public Shared ReadOnly Property GPUList As List(Of String)
                Get
                    Dim ids As New List(Of String)
                    For i As Integer = 1 To Cards().Count
                        ids.Add("VideoController" & i)
                    Next
                    Return ids
                End Get
            End Property

            ''' <summary>
            ''' An id outside the cards found leaves every property Nothing rather than failing.
            ''' Name is the kernel driver's name, not the adapter's product name that WMI gives.
            ''' AdapterDACType, VideoProcessor and CurrentRefreshRate are never set. Every card
            ''' reports the same mode.
            ''' </summary>
            Public Sub New(ByVal id As String)
                Dim found As List(Of String) = Cards()
                Dim index As Integer = CInt(Val(id.Replace("VideoController", ""))) - 1
                If index < 0 OrElse index >= found.Count Then Exit Sub
                Dim folder As String = "sys/class/drm/" & found(index)
                _Name = Field(Read(folder & "/device/uevent"), "DRIVER")
                _Caption = found(index)
                _DriverVersion = Read("sys/module/" & _Name & "/version")
                _AdapterRAM = Read(folder & "/device/mem_info_vram_total")
                _PNPDeviceID = ModAlias(folder)
                ' The current mode is the screen's.
                Dim display As Screen = Screen.PrimaryScreen
                If display Is Nothing Then Exit Sub
                Dim colors As String = CStr(CLng(2 ^ Math.Min(display.BitsPerPixel, 32)))
                _CurrentBitsPerPixel = CStr(display.BitsPerPixel)
                _CurrentHorizontalResolution = CStr(display.Bounds.Width)
                _CurrentNumberOfColors = colors
                _VideoModeDescription = display.Bounds.Width & " x " & display.Bounds.Height & " x " & colors & " colors"
            End Sub
        End Class

        ''' <summary>The firmware as /sys/class/dmi/id and the SMBIOS tables give it.</summary>
        Public Class Bios
            Public ReadOnly Property Manufacturer As String
            Public ReadOnly Property Caption As String
            Public ReadOnly Property CurrentLanguage As String
            Public ReadOnly Property ReleaseDate As String
            Public ReadOnly Property SMBIOSBIOSVersion As String
            Public ReadOnly Property SMBIOSMajorVersion As String
            Public ReadOnly Property SMBIOSMinorVersion As String
            ''' <summary>The numbers of the characteristic bits that are set (as WMI numbers them).</summary>
            Public ReadOnly Property BIOSCharacteristics As New List(Of String)

            ''' <summary>
            ''' CurrentLanguage is never set, so it stays Nothing.
            ''' </summary>
            Public Sub New()
                _Manufacturer = Read("sys/class/dmi/id/bios_vendor")
                _SMBIOSBIOSVersion = Read("sys/class/dmi/id/bios_version")
                _Caption = _SMBIOSBIOSVersion
                _ReleaseDate = Read("sys/class/dmi/id/bios_date")
                Dim entry As Byte() = ReadBytes("sys/firmware/dmi/tables/smbios_entry_point")
                ' "_SM_" entry points keep the version at bytes 6 and 7, "_SM3_" ones at 7 and 8.
                Dim at As Integer = If(entry.Length > 3 AndAlso entry(3) = Asc("3"), 7, 6)
                If entry.Length > at + 1 Then
                    _SMBIOSMajorVersion = CStr(entry(at))
                    _SMBIOSMinorVersion = CStr(entry(at + 1))
                End If
                ' The BIOS structure holds the flags at 0x0A (bits 32 to 63 belong to the vendor) and up
                ' to two extension bytes at 0x12, which WMI numbers on from 32.
                Dim info As Byte() = DmiStructure(0)
                If info Is Nothing OrElse info.Length < &H12 Then Exit Sub
                Dim flags As UInteger = BitConverter.ToUInt32(info, &HA)
                For bit As Integer = 0 To 31
                    If (flags >> bit And 1UI) = 1UI Then BIOSCharacteristics.Add(CStr(bit))
                Next
                For extension As Integer = 0 To Math.Min(1, info.Length - &H13)
                    For bit As Integer = 0 To 7
                        If (info(&H12 + extension) >> bit And 1) = 1 Then BIOSCharacteristics.Add(CStr(32 + extension * 8 + bit))
                    Next
                Next
            End Sub
        End Class

        Public Class Motherboard
            Public ReadOnly Property Product As String = Read("sys/class/dmi/id/board_name")
            Public ReadOnly Property Manufacturer As String = Read("sys/class/dmi/id/board_vendor")
            Public ReadOnly Property SerialNumber As String = Read("sys/class/dmi/id/board_serial")
            Public ReadOnly Property Version As String = Read("sys/class/dmi/id/board_version")
        End Class

        ''' <summary>The memory modules that the memory controllers report (EDAC); ids are "mc0/dimm0", ...</summary>
        Public Class PhysicalMemory
            Public ReadOnly Property Capacity As String

            ''' <summary>
            ''' Modules are listed only through the kernel's EDAC controllers. On a machine that
            ''' exposes none, the list is empty, whereas WMI's Win32_PhysicalMemory lists the
            ''' modules from the SMBIOS tables.
            ''' </summary>
            Public Shared ReadOnly Property MemoryList As List(Of String)
                Get
                    Dim ids As New List(Of String)
                    For Each controller As String In Names("sys/devices/system/edac/mc", "^mc\d+$")
                        For Each dimm As String In Names("sys/devices/system/edac/mc/" & controller, "^dimm\d+$")
                            ids.Add(controller & "/" & dimm)
                        Next
                    Next
                    Return ids
                End Get
            End Property

            Public Shared ReadOnly Property TotalPhysicalMemory As String
                Get
                    Return Scaled(Field(Read("proc/meminfo"), "MemTotal"), 1024)
                End Get
            End Property

            Public Sub New(ByVal id As String)
                _Capacity = Scaled(Read("sys/devices/system/edac/mc/" & id & "/size"), 1024 * 1024) ' in MB
            End Sub
        End Class

        ''' <summary>A CD drive of /sys/block (sr0, sr1, ...); ids are its name.</summary>
        Public Class CdromDrive
            Public ReadOnly Property Name As String
            Public ReadOnly Property Caption As String
            Public ReadOnly Property Capability As String
            Public ReadOnly Property DriveLetter As String

            Public Shared ReadOnly Property CDromDriveList As List(Of String)
                Get
                    Return Names("sys/block", "^sr\d+$")
                End Get
            End Property

            Public Sub New(ByVal id As String)
                _Name = Read("sys/block/" & id & "/device/model")
                _Caption = If(_Name, id)
                ' DriveLetter is the mount point path of the disc, or Nothing when no disc is
                ' mounted. It is not a letter such as "D:".
                _DriveLetter = Mount("/dev/" & id, False)
            End Sub
        End Class
    End Class
End Namespace
