' Stand-in for the maker's bootloader program, which the firmware update starts. It only records,
' in DassBootloader.log beside it, that it started and in which working folder, and ends.
Module DassBootloader

    Sub Main()
        ' The program starts it by a path written with "\", which Mono keeps as part of the name.
        Dim carpeta As String = IO.Path.GetDirectoryName(GetType(DassBootloader).Assembly.Location.Replace("\"c, "/"c))
        IO.File.AppendAllText(IO.Path.Combine(carpeta, "DassBootloader.log"),
                              "DassBootloader started in " & Environment.CurrentDirectory & Environment.NewLine)
    End Sub

End Module
