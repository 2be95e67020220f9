' A stand-in, not the real program: it does for a .reg definition file what the Windows registry
' editor does when the file is double-clicked. Only what the definition wizard writes is handled:
' the header line, [HKEY_CURRENT_USER\...] key lines and "Name"="Value" string lines, with \" and
' \\ unescaped. The values go through Microsoft.Win32.Registry.CurrentUser (under Mono, kept in
' ~/.mono/registry).
'
' Usage: RegImport.exe FILE.reg [FILE.reg ...]
Imports Microsoft.Win32

Public Module RegImport

    Public Function Main(ByVal args As String()) As Integer
        Dim failed As Integer = 0
        For Each file As String In args
            Dim lines() As String = IO.File.ReadAllLines(file)
            If lines.Length = 0 OrElse lines(0).Trim() <> "Windows Registry Editor Version 5.00" Then
                Console.Error.WriteLine(file & ": not a registry file, nothing imported.")
                failed = 1
                Continue For
            End If
            Dim key As RegistryKey = Nothing
            For Each line As String In lines
                Dim keyLine As Match = Regex.Match(line, "^\[HKEY_CURRENT_USER\\(.+)\]$")
                Dim valueLine As Match = Regex.Match(line, "^""((?:[^""\\]|\\.)*)""=""((?:[^""\\]|\\.)*)""$")
                If keyLine.Success Then
                    If key IsNot Nothing Then key.Close()
                    key = Registry.CurrentUser.CreateSubKey(keyLine.Groups(1).Value)
                    Console.WriteLine("[HKEY_CURRENT_USER\" & keyLine.Groups(1).Value & "]")
                ElseIf valueLine.Success AndAlso key IsNot Nothing Then
                    Dim name As String = Unescape(valueLine.Groups(1).Value)
                    Dim value As String = Unescape(valueLine.Groups(2).Value)
                    key.SetValue(name, value)
                    Console.WriteLine("  " & name & " = " & value)
                End If
            Next
            If key IsNot Nothing Then key.Close()
            Console.WriteLine(file & ": imported.")
        Next
        Return failed
    End Function

    Private Function Unescape(ByVal text As String) As String
        Return Regex.Replace(text, "\\([""\\])", "$1")
    End Function
End Module
