' Stand-in for System.Diagnostics.Process.Start(url) in the launcher's links (website, Facebook,
' Twitter). Mono 6.6 and later refuse every URL there (their xdg-open branch is never reached), so
' under Mono the URL goes to the system's URL opener, xdg-open; elsewhere to the framework's own
' Process.Start. Declared in the global namespace, it is found before a file's Imports.
Friend Class Process
    Public Shared Function Start(fileName As String) As System.Diagnostics.Process
        If Type.GetType("Mono.Runtime") Is Nothing Then Return System.Diagnostics.Process.Start(fileName)
        Return System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False})
    End Function
End Class
