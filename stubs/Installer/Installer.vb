' Stand-in for the vendor's installer: the program downloads this file and starts it. It only
' reports that it was started, on standard output and in IDMSetup.log in the temporary folder.
Module Installer
    Sub Main()
        Dim line As String = DateTime.Now.ToString("s") & " installer started: " & Reflection.Assembly.GetExecutingAssembly().Location
        Console.WriteLine(line)
        IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "IDMSetup.log"), line & Environment.NewLine)
    End Sub
End Module
