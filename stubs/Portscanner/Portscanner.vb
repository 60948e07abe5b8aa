' Stand-in for Portscanner.exe, the program that check updates and starts. Its file version is set
' at build time (dotnet build -p:FileVersion=1.1.0.0). Started, it appends a line with that version
' to Portscanner.log in its working directory and ends.
Imports System.Reflection

Module Portscanner
    Sub Main()
        Dim version As String = GetType(Portscanner).Assembly.GetCustomAttribute(Of AssemblyFileVersionAttribute)().Version
        IO.File.AppendAllText("Portscanner.log", "Portscanner " & version & " ran" & Environment.NewLine)
    End Sub
End Module
