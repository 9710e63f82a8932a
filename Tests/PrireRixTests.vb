''' <summary>
''' PrireRix wird wie vom Benutzer gestartet: mono PrireRix.exe "Pfad" Name Sprache.
''' </summary>
Public Class PrireRixTests

    Private Shared Function Starte(pfad As String) As Process
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PrireRix.exe")
        ' The path is quoted so it may contain spaces; "Prog" and "en" fill the name and language
        ' arguments.
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ """ & pfad & """ Prog en")
        psi.UseShellExecute = False
        Return Process.Start(psi)
    End Function

    <Fact>
    Public Sub NeustartStartetDasProgrammUndEndet()
        Dim marke As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim skript As String = marke & ".sh"
        ' The script only touches the marker file, so the marker's existence proves PrireRix ran
        ' it; chmod makes it directly executable.
        File.WriteAllText(skript, "#!/bin/sh" & vbLf & "touch '" & marke & "'" & vbLf)
        Process.Start("chmod", "+x " & skript).WaitForExit()

        Dim p As Process = Starte(skript)
        Assert.True(p.WaitForExit(9000), "PrireRix endet nicht")
        Dim warten As Integer = 0
        ' PrireRix may exit before the started script has run, so the marker is polled up to 20
        ' times at 100 ms, about 2 seconds.
        While Not File.Exists(marke) AndAlso warten < 20
            Threading.Thread.Sleep(100) : warten += 1
        End While
        Assert.True(File.Exists(marke), "Programm nicht gestartet")
    End Sub

    <Fact>
    Public Sub FehlenderPfadZeigtMeldungUndStartetNichts()
        ' A fresh GUID makes sure this path does not exist.
        Dim pfad As String = Path.Combine(Path.GetTempPath(), "gibtsnicht_" & Guid.NewGuid().ToString("N"))
        Dim p As Process = Starte(pfad)
        ' Nach dem Countdown bleibt PrireRix für die Meldung offen
        Assert.False(p.WaitForExit(8000), "keine Meldung")
        ' Enter bestätigt die Meldung, danach schließt PrireRix
        Process.Start("xdotool", "key Return").WaitForExit()
        Assert.True(p.WaitForExit(5000), "Meldung schließt PrireRix nicht")
        ' The missing path must still not exist afterwards, so nothing was created there.
        Assert.False(File.Exists(pfad))
    End Sub
End Class
