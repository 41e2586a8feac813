' STAND-IN for the content player TCEPlayer.exe, a host program that is not available here. The
' editor's previews start it beside the editor's exe with the content item, project folder and
' locale on its command line; this stand-in prints that command line and exits.
Module Player

    Sub Main()
        Console.WriteLine("TCEPlayer " & Environment.CommandLine)
    End Sub

End Module
