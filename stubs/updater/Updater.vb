' Stand-in for Teldalor_AutoUpdate_EXE.exe, the outside updater program that Teldalor_AutoUpdate
' downloads from the update server and starts once the server's Version differs from the program's.
' It reads the Teldalor_Update.xml that check left in the program's folder, beside this updater,
' and logs the version on offer there; it replaces no program files.
Module Updater

    Sub Main()
        ' Mono keeps the backslash of the path the program started it by in the assembly's place.
        Dim folder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\", "/"))
        Dim doc As New XmlDocument
        doc.Load(IO.Path.Combine(folder, "Teldalor_Update.xml"))
        Dim line As String = "Teldalor_AutoUpdate_EXE: version " & doc.DocumentElement("Version").InnerText & " is on the update server"
        Console.WriteLine(line)
        IO.File.AppendAllText(IO.Path.Combine(folder, "Teldalor_AutoUpdate.log"), DateTime.Now.ToString("s") & " " & line & Environment.NewLine)
    End Sub

End Module
