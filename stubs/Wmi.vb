' Stand-in for WMI (GetObject("winmgmts:...")), which Mono's runtime can't reach: there is no COM.
' The program's GetObject finds this module before Microsoft.VisualBasic's. Its one processor's
' ProcessorId is derived from this machine's processor identification in /proc/cpuinfo.
Module Wmi

    Public Function GetObject(ByVal PathName As String) As Object
        If Not PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then Return Interaction.GetObject(PathName)
        Return New WmiService
    End Function

    Public Class WmiService
        Public Function ExecQuery(ByVal query As String) As Object
            If Not query.EndsWith("Win32_Processor", StringComparison.OrdinalIgnoreCase) Then Return New Object() {}
            Return New Object() {New Processor}
        End Function
    End Class

    Public Class Processor
        Public ReadOnly Property ProcessorId As String
            Get
                ' x86 names the vendor, family, model and stepping; Arm the implementer, architecture,
                ' variant, part and revision. The first processor's lines are the machine's.
                Dim fields As String() = {"vendor_id", "cpu family", "model", "stepping", "CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision"}
                Dim identification As New Text.StringBuilder
                For Each line As String In IO.File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.None)(0).Split(vbLf)
                    Dim pair As String() = line.Split(":"c)
                    If pair.Length = 2 AndAlso fields.Contains(pair(0).Trim()) Then identification.Append(line.Trim()).Append(";"c)
                Next
                Dim hash As Byte() = Security.Cryptography.MD5.Create().ComputeHash(Text.Encoding.ASCII.GetBytes(identification.ToString()))
                Return BitConverter.ToString(hash, 0, 8).Replace("-", "")
            End Get
        End Property
    End Class

End Module
