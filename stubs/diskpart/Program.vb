' Stand-in for Windows' diskpart.exe: it reads commands from standard input and answers each, as
' diskpart does on a machine where it finds no disk, until "exit".
Module Program

    Sub Main()
        Console.WriteLine("Microsoft DiskPart (Platzhalter)")
        Dim line As String = Console.ReadLine()
        While line IsNot Nothing
            Dim command As String = line.Trim().ToLowerInvariant()
            Console.WriteLine("DISKPART> " & line)
            If command = "exit" Then
                Console.WriteLine("DiskPart wird beendet...")
                Return
            ElseIf command = "list disk" Then
                Console.WriteLine("  Datenträger ###  Status         Größe    Frei")
            ElseIf command.StartsWith("select volume") Then
                Console.WriteLine("Das angegebene Volume ist ungültig oder nicht vorhanden.")
            Else
                Console.WriteLine("Es ist kein Datenträger ausgewählt.")
            End If
            line = Console.ReadLine()
        End While
    End Sub

End Module
