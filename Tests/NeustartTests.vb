''' <summary>
''' CM38 wie ein Benutzer: gestartet mit dem Startbefehl der README (start-cm38.sh), bedient mit
''' Tasten (xdotool) unter Xvfb.
''' </summary>
<Collection("CM38")>
Public Class NeustartTests

    Private Shared Function Xdotool(argumente As String) As String
        Return Ausgabe("xdotool", argumente).Trim()
    End Function

    Private Shared Sub Fenster(titel As String)
        ' xdotool treats the name as a regular expression, which is why the main window is
        ' searched as "^CM38$"; an empty trimmed result means no visible window matched yet, and
        ' the pause after a match gives the window time to accept keystrokes.
        Assert.True(Warten(Function() Xdotool("search --onlyvisible --name """ & titel & """") <> "", 30), "kein Fenster " & titel)
        Threading.Thread.Sleep(700)
    End Sub

    Private Shared Function CM38Prozesse() As String
        ' pgrep -f matches the whole command line, and the "$" anchor counts only command lines
        ' ending in CM38.exe; the output lists one process id per line.
        Return Ausgabe("pgrep", "-f CM38\.exe$").Trim()
    End Function

    Private Shared Function Einstellungen(heim As String) As String
        ' user.config is searched under the test's own home folder; an empty string until it
        ' exists makes the Contains checks fail rather than throw.
        Dim datei As String = Directory.GetFiles(heim, "user.config", SearchOption.AllDirectories).FirstOrDefault()
        Return If(datei Is Nothing, "", File.ReadAllText(datei))
    End Function

    <Fact>
    Public Sub ErsterStartSprachwechselÜberPrireRixUndBeenden()
        Dim heim As String = NeuerOrdner()
        Dim psi As New ProcessStartInfo("bash", """" & Path.Combine(Wurzel, "start-cm38.sh") & """") With {.UseShellExecute = False}
        ' A fresh HOME means no saved settings exist, so the first-start dialogs appear and
        ' settings are written into this folder.
        psi.EnvironmentVariables("HOME") = heim
        Process.Start(psi)
        Dim gesehen As New List(Of String)
        Try
            Fenster("Sprache / Language")
            Xdotool("key Return")
            Fenster("Erster Start")
            Xdotool("key Return")
            Fenster("Einstellungen")
            Xdotool("key Return")
            ' Load endet mit dem Speichern der Einstellungen (Sprache de, NeuStart False)
            Assert.True(Warten(Function() Einstellungen(heim).Contains("<value>de</value>"), 20))
            Assert.True(Directory.Exists(Path.Combine(heim, "CM38")))
            Threading.Thread.Sleep(1000)
            Dim erster As String = CM38Prozesse()
            gesehen.Add(erster)

            Xdotool("key alt+p Down Return")
            Fenster("Sprachumstellung")
            Xdotool("key Return")
            Assert.True(Warten(Function() CM38Prozesse() <> "" AndAlso CM38Prozesse() <> erster, 30), "kein Neustart")
            gesehen.Add(CM38Prozesse())
            Assert.Contains("<value>en</value>", Einstellungen(heim))
            Fenster("^CM38$")

            ' After Exit, an empty pgrep result shows that no CM38 process is left.
            Xdotool("key alt+f x")
            Assert.True(Warten(Function() CM38Prozesse() = "", 20), "Exit beendet CM38 nicht")
        Finally
            ' nur die CM38-Prozesse, die dieser Test gesehen hat
            Dim ids As String = String.Join(" ", gesehen).Replace(vbLf, " ").Trim()
            ' The second capture may span several lines, so newlines become spaces before passing
            ' the ids to kill.
            If ids <> "" Then Process.Start("kill", ids).WaitForExit()
        End Try
    End Sub
End Class
