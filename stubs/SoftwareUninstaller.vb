' Stand-in for the host program's SoftwareUninstaller API, which SimpleNinja's Repairs calls: the
' programs installed here, as the Uninstall keys of the registry list them, and the names of
' programs that computer makers preinstall, from preinstalled_apps.txt beside this assembly (in bin/, beside the exes).
Imports Microsoft.Win32

Namespace SoftwareUninstaller

    Public Class InstalledProgram
        Public Property SoftwareName As String
    End Class

    Public Module software_uninstaller_API
        Const UninstallKey As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall"

        ''' <summary>One program per subkey of Uninstall that has a DisplayName, machine's first.</summary>
        Public ReadOnly Property installed_app_list As List(Of InstalledProgram)
            Get
                Dim programs As New List(Of InstalledProgram)
                For Each hive As RegistryKey In {Registry.LocalMachine, Registry.CurrentUser}
                    Using key As RegistryKey = hive.OpenSubKey(UninstallKey)
                        If key Is Nothing Then Continue For
                        For Each name As String In key.GetSubKeyNames()
                            Using program As RegistryKey = key.OpenSubKey(name)
                                Dim display_name As Object = program.GetValue("DisplayName")
                                If display_name IsNot Nothing Then programs.Add(New InstalledProgram With {.SoftwareName = display_name.ToString()})
                            End Using
                        Next
                    End Using
                Next
                Return programs
            End Get
        End Property

        Public ReadOnly Property preinstalled_app_list As List(Of String)
            Get
                Return File.ReadAllLines(Path.Combine(Path.GetDirectoryName(GetType(InstalledProgram).Assembly.Location), "preinstalled_apps.txt")).Where(Function(line) line.Trim() <> "").ToList()
            End Get
        End Property
    End Module
End Namespace
