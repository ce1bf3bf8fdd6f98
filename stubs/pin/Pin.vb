' Stand-in for the helper exe that pins a program to the Windows taskbar (the updater's
' My.Resources.a). There is no taskbar here, so a pin is recorded in a plain text list,
' taskbar-pins.txt in the user's application-data folder, instead.
Module Pin

    Function Main(args As String()) As Integer
        If args.Length <> 1 OrElse Not File.Exists(args(0)) Then
            Console.Error.WriteLine("Nothing to pin: the one argument must name an existing file")
            Return 1
        End If
        Dim target As String = Path.GetFullPath(args(0))
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim list As String = Path.Combine(folder, "taskbar-pins.txt")
        Directory.CreateDirectory(folder)
        If Not File.Exists(list) OrElse Not File.ReadAllLines(list).Contains(target) Then
            File.AppendAllText(list, target & Environment.NewLine)
        End If
        Console.WriteLine("Pinned " & target)
        Return 0
    End Function
End Module
