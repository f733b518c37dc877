' Stand-in for the program's installer, served by the update stand-in server as "akc". Mono runs it
' when the update window starts the downloaded file; it only says that it ran, on the console and
' in the file "installer-stand-in-ran" of the temporary folder.
Module Installer
    Sub Main()
        System.Console.WriteLine("installer stand-in ran")
        System.IO.File.WriteAllText(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "installer-stand-in-ran"), Date.Now.ToString())
    End Sub
End Module
