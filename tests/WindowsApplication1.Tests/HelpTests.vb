Imports System.IO
Imports Xunit

''' <summary>
''' Checks that the help menu item runs the viewer named by MONO_HELP_VIEWER with the program's
''' help.chm. A shell script serves as the viewer and writes its working folder and argument into a
''' temp file.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub HelpMenuStartsTheViewerWithTheProgramsHelpFile()
        Reset(0, Lists)
        ' The proxy points at a free port with nothing listening, so the program's web requests
        ' fail at once.
        SetProxy(FreePort())
        Dim record As String = Path.GetTempFileName(), viewer As String = Path.GetTempFileName()
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$PWD/$1"" > " & record & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        OnUiThread(Sub()
                       Program().Show()
                       Program().СправкаToolStripMenuItem3.PerformClick()
                   End Sub)
        ' The viewer runs as a separate process, so the test waits up to 50 × 100 ms for the
        ' record file.
        For tries As Integer = 1 To 50
            If File.ReadAllText(record) <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Dim opened As String = File.ReadAllText(record).Trim()
        Assert.EndsWith("/help.chm", opened)
        Assert.True(File.Exists(opened))
    End Sub

End Class
