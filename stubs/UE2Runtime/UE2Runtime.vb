' Stand-in for UE2Runtime.exe, the runtime that VR items start with a map path. It runs no
' scenario: it prints the map path it was given, adds it to UE2Runtime.log beside itself and exits.
Module UE2Runtime
    Sub Main(ByVal args() As String)
        Dim sMap As String = String.Join(" ", args)
        Console.WriteLine("UE2Runtime stand-in started with map: " & sMap)
        ' Started through a path with backslashes, Mono keeps them in the assembly's location.
        Dim sFolder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location.Replace("\"c, "/"c))
        IO.File.AppendAllText(IO.Path.Combine(sFolder, "UE2Runtime.log"), sMap & Environment.NewLine)
    End Sub
End Module
