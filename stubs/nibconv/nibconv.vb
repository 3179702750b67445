' Stand-in for the external converter nibconv.exe, which no package registry serves.
' It converts no disk image: it copies the input file's bytes to the output file and
' prints one line saying what it was given and how many bytes it read.
Module nibconv

    Sub Main(ByVal Args() As String)
        Dim Data() As Byte = System.IO.File.ReadAllBytes(Args(0))
        System.IO.File.WriteAllBytes(Args(1), Data)
        Console.WriteLine("nibconv: " & Args(0) & " -> " & Args(1) & " (" & Data.Length & " bytes read)")
    End Sub
End Module
