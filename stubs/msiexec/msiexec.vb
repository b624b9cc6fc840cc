' Stand-in for Windows Installer's msiexec.exe, a host program that is not rebuilt here. It does
' no installing: it reports the arguments it got on its output and in msiexec.log in its working
' folder, so the program's uninstall switch (RAI20.exe /u=<product code>) can be seen to start it.
Module msiexec
    Sub Main(ByVal args As String())
        Dim strLine As String = "msiexec " & String.Join(" ", args)
        Console.WriteLine(strLine)
        IO.File.AppendAllText("msiexec.log", strLine & Environment.NewLine)
    End Sub
End Module
