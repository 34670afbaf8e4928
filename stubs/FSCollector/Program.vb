' Stand-in for the bundle's programs FSCollector.exe and DShuttle.exe (DShuttle.vbproj builds this
' file too), which can't be had here: it appends a line with its name, the time and its arguments
' to bundle.log in its folder, and exits.
Imports System.IO

Module Program

    Sub Main()
        Dim name As String = Reflection.Assembly.GetEntryAssembly().GetName().Name
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bundle.log"),
            name & ", " & Format(Now, "yyyy-MM-dd HH:mm:ss") & ", " & Command() & vbCrLf)
    End Sub

End Module
