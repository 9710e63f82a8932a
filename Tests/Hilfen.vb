Imports System.Reflection

''' <summary>
''' Beantwortet die modalen Fenster, die CM38 während eines Tests öffnet: Meldungen der Reihe nach mit
''' den angegebenen Antworten (sonst OK) und ihr Text in Meldungen; Dateidialoge mit ihrem OK-Knopf (den
''' Dateinamen setzt der Test vorher); eigene Formulare mit der für ihren Namen hinterlegten Aktion.
''' </summary>
Friend Class Dialoge
    Implements IDisposable

    Public ReadOnly Meldungen As New List(Of String)
    Private ReadOnly antworten As New Queue(Of DialogResult)
    Private ReadOnly aktionen As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly erledigt As New HashSet(Of Form)
    Private WithEvents uhr As New Timer With {.Interval = 100}

    Public Sub New(ParamArray antwort() As DialogResult)
        For Each a As DialogResult In antwort
            antworten.Enqueue(a)
        Next
        uhr.Start()
    End Sub

    Public Sub Bei(formName As String, aktion As Action(Of Form))
        aktionen(formName) = aktion
    End Sub

    Private Sub uhr_Tick(sender As Object, e As EventArgs) Handles uhr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If erledigt.Contains(f) OrElse Not f.Visible Then Continue For
            Dim typ As String = f.GetType().Name
            If typ = "MessageBoxForm" Then
                erledigt.Add(f)
                Meldungen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(antworten.Count > 0, antworten.Dequeue(), DialogResult.OK)
            ElseIf typ = "DialogForm" Then
                erledigt.Add(f)
                f.AcceptButton.PerformClick()
            ElseIf aktionen.ContainsKey(f.Name) AndAlso f.Modal Then
                erledigt.Add(f)
                Dim aktion As Action(Of Form) = aktionen(f.Name)
                aktionen.Remove(f.Name)
                aktion(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        uhr.Dispose()
    End Sub
End Class

Friend Module Hilfe

    Public ReadOnly Wurzel As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    ''' <summary>Lässt die Nachrichtenschleife laufen, bis die Bedingung gilt (höchstens sekunden).</summary>
    Public Function Warten(bedingung As Func(Of Boolean), Optional sekunden As Integer = 10) As Boolean
        Dim uhr As Stopwatch = Stopwatch.StartNew()
        While Not bedingung()
            If uhr.Elapsed.TotalSeconds > sekunden Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return True
    End Function

    ''' <summary>Ruft eine private Methode eines Formulars auf, wie es ein Klick oder Load täte.</summary>
    Public Sub Klick(ziel As Object, methode As String)
        ziel.GetType().GetMethod(methode, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).Invoke(ziel, New Object() {ziel, EventArgs.Empty})
    End Sub

    ''' <summary>Startet ein Programm, wartet auf sein Ende und gibt seine Ausgabe zurück.</summary>
    Public Function Ausgabe(programm As String, argumente As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo(programm, argumente) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    Public Function NeuerOrdner() As String
        Dim ordner As String = Path.Combine(Path.GetTempPath(), "cm38test_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ordner)
        Return ordner
    End Function

    ''' <summary>
    ''' Einstellungen wie nach dem ersten Start, Ablage in einem neuen Ordner; gibt das Hauptfenster
    ''' angezeigt zurück (Deutsch).
    ''' </summary>
    Public Function Hauptfenster(Optional sprache As String = "de") As frmHintergrund
        Global.CM38.My.Settings.NeuStart = False
        Global.CM38.My.Settings.Sprache = sprache
        Global.CM38.My.Settings.ComPort = "/dev/ttyUSB0"
        speicherPfad = NeuerOrdner()
        Dim h As frmHintergrund = Global.CM38.My.MyProject.Forms.frmHintergrund
        h.Show()
        Warten(Function() Global.CM38.My.MyProject.Forms.frmÜbersicht.Visible)
        Return h
    End Function

    Public Sub Schließen()
        If Global.CM38.My.MyProject.Forms.frmHintergrund IsNot Nothing Then Global.CM38.My.MyProject.Forms.frmHintergrund.Dispose()
        Global.CM38.My.MyProject.Forms.frmHintergrund = Nothing
        Global.CM38.My.MyProject.Forms.frmÜbersicht = Nothing
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.InvariantCulture
    End Sub

    ''' <summary>Setzt die Messwerte, wie sie nach dem Lesen vorliegen.</summary>
    Public Sub Messwerte(anzahl As Integer)
        datenSatz = anzahl
        ReDim MessDatum(anzahl - 1), OZwei(anzahl - 1), Temp(anzahl - 1)
        For i As Integer = 0 To anzahl - 1
            MessDatum(i) = New Date(2026, 12, 1, 8, 0, 0).AddMinutes(10 * i)
            OZwei(i) = Math.Round(20.9 - i * 0.1, 1)
            Temp(i) = Math.Round(15 + i * 0.1, 1)
        Next
    End Sub

    ''' <summary>
    ''' Startet den Logger-Ersatz (stubs/logger.sh) mit den Messwerten; Dispose beendet ihn.
    ''' </summary>
    Public Function Logger(anzahl As Integer) As IDisposable
        LoggerBeenden()
        Dim datei As String = Path.Combine(NeuerOrdner(), "werte.txt")
        Dim zeilen As New List(Of String)
        For i As Integer = 0 To anzahl - 1
            zeilen.Add(New Date(2026, 12, 1, 8, 0, 0).AddMinutes(10 * i).ToString("yyyy-MM-dd HH:mm:ss") & ";" & (20.9 - i * 0.1).ToString("0.0", Globalization.CultureInfo.InvariantCulture) & ";" & (15 + i * 0.1).ToString("0.0", Globalization.CultureInfo.InvariantCulture))
        Next
        File.WriteAllLines(datei, zeilen)
        Dim psi As New ProcessStartInfo("bash", """" & Path.Combine(Wurzel, "stubs", "logger.sh") & """ """ & datei & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Dim bereit As New Threading.ManualResetEvent(False)
        ersatz = New Process With {.StartInfo = psi}
        AddHandler ersatz.OutputDataReceived, Sub(s, e) bereit.Set()
        ersatz.Start()
        ersatz.BeginOutputReadLine()
        bereit.WaitOne(20000)
        Return New Beender()
    End Function

    Private ersatz As Process

    ''' <summary>Beendet den vom Test gestarteten Logger-Ersatz und seine Kinder (socat, mono) über ihre Prozess-Ids.</summary>
    Private Sub LoggerBeenden()
        If ersatz Is Nothing OrElse ersatz.HasExited Then Return
        Dim ids As String = Ausgabe("pgrep", "-P " & ersatz.Id).Replace(vbLf, " ")
        Process.Start("kill", ids & ersatz.Id).WaitForExit()
        ersatz.WaitForExit(5000)
        Threading.Thread.Sleep(200)
    End Sub

    Private Class Beender
        Implements IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            LoggerBeenden()
        End Sub
    End Class
End Module
