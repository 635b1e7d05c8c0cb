' Stands in for My.Computer.Info (Microsoft.VisualBasic.Devices.ComputerInfo), which cWinInfo reads for the operating
' system's name: on Windows the framework takes it from WMI (Win32_OperatingSystem), which Linux lacks, and Mono's
' own ComputerInfo names every system "Unix". Here the name is the system's own (PRETTY_NAME of /etc/os-release).
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Info As ComputerInfo
            Get
                Return New ComputerInfo
            End Get
        End Property
    End Class
End Namespace

Friend Class ComputerInfo
    Public ReadOnly Property OSFullName As String
        Get
            For Each Dong As String In IO.File.ReadAllLines("/etc/os-release")
                If Dong.StartsWith("PRETTY_NAME=") Then Return Dong.Substring(12).Trim(""""c)
            Next
            Return Environment.OSVersion.VersionString
        End Get
    End Property

    Public ReadOnly Property OSVersion As String
        Get
            Return Environment.OSVersion.Version.ToString()
        End Get
    End Property

    Public ReadOnly Property OSPlatform As String
        Get
            Return Environment.OSVersion.Platform.ToString()
        End Get
    End Property
End Class
