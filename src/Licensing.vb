Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' This machine's identity and the hash that the licence key and the one-time codes are made
''' from. The hash is printed as upper-case Base64 text.
''' </summary>
Public Module Licensing
    Public Function SystemSerialNumber() As String
        For Each f In {"/etc/machine-id", "/sys/class/dmi/id/product_uuid", "/var/lib/dbus/machine-id"}
            Try
                If IO.File.Exists(f) Then Return IO.File.ReadAllText(f).Trim
            Catch ex As Exception
            End Try
        Next
        Return Environment.MachineName
    End Function

    Public Function CpuId() As String
        Try
            For Each line In IO.File.ReadAllLines("/proc/cpuinfo")
                If line.StartsWith("model name") Then Return line.Split(":"c)(1).Trim & "/" & Environment.ProcessorCount
            Next
        Catch ex As Exception
        End Try
        Return Environment.GetEnvironmentVariable("PROCESSOR_IDENTIFIER") & "/" & Environment.ProcessorCount
    End Function

    Public Function GenerateHash(ByVal SourceText As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(SourceText))).ToUpper
        End Using
    End Function
End Module
