''' <summary>
''' Stand-in for the CM38 data logger (a device, not rebuilt): answers the logger's 12-byte frames on
''' the far end of a pseudo-terminal pair. It holds the readings of a text file ("yyyy-MM-dd HH:mm:ss;O2;Temp"
''' per line), keeps its own clock and speed, and answers from that state.
''' Start: mono CM38Logger.exe PTY READINGSFILE
''' </summary>
Module Program

    Private ReadOnly Nullzeit As New Date(2000, 1, 1)
    Private ReadOnly messwerte As New List(Of Tuple(Of Date, Double, Double))
    Private uhrAbstand As TimeSpan = TimeSpan.Zero
    Private geschwindigkeit As Integer = 4800

    Sub Main(args As String())
        For Each zeile As String In File.ReadAllLines(args(1))
            If zeile.Trim() = "" Then Continue For
            Dim teile() As String = zeile.Split(";"c)
            messwerte.Add(Tuple.Create(Date.ParseExact(teile(0), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture),
                                       Double.Parse(teile(1), CultureInfo.InvariantCulture), Double.Parse(teile(2), CultureInfo.InvariantCulture)))
        Next
        Console.WriteLine("CM38 stand-in: " & messwerte.Count & " readings on " & args(0))
        Using pty As New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Dim telegramm(11) As Byte
            Dim gelesen As Integer = 0
            Do
                Dim n As Integer = pty.Read(telegramm, gelesen, 1)
                If n = 0 Then Threading.Thread.Sleep(10) : Continue Do
                ' Ein Telegramm beginnt mit 40; alles davor wird übergangen
                If gelesen = 0 And telegramm(0) <> 40 Then Continue Do
                gelesen += 1
                If gelesen < 12 Then Continue Do
                gelesen = 0
                Dim prüfung As Byte = 0
                For i As Integer = 1 To 8
                    prüfung = prüfung Xor telegramm(i)
                Next
                If telegramm(9) <> prüfung Or telegramm(10) <> 41 Then Continue Do
                Dim antwort() As Byte = Antworten(telegramm(4), BitConverter.ToInt32(telegramm, 5))
                pty.Write(antwort, 0, antwort.Length)
                pty.Flush()
            Loop
        End Using
    End Sub

    Private Function Antworten(befehl As Byte, wert As Integer) As Byte()
        Dim uhr As Date = Now + uhrAbstand
        Dim ergebnis As Integer = 0
        Select Case befehl
            Case 29 ' Init
                ergebnis = 4
            Case 30 ' Speicherzeiger: 4 Zellen Kopf, dann 4 Zellen je Messwert
                ergebnis = 4 + messwerte.Count * 4
            Case 31 ' Speicherzelle lesen (ab Zelle 4)
                If wert >= 4 And wert \ 4 - 1 < messwerte.Count Then
                    Dim m = messwerte(wert \ 4 - 1)
                    Select Case wert Mod 4
                        Case 0 : ergebnis = CInt((m.Item1 - Nullzeit).TotalSeconds)
                        Case 1 : ergebnis = CInt(Math.Round(m.Item2 * 10))
                        Case 2 : ergebnis = CInt(Math.Round(m.Item3 * 10))
                    End Select
                End If
            Case 32 ' Speicher löschen
                messwerte.Clear()
                ergebnis = 1
            Case 33 ' Geschwindigkeit
                geschwindigkeit = wert
                ergebnis = wert
            Case 34 ' Datum lesen
                ergebnis = CInt(uhr.ToString("yyyyMMdd"))
            Case 35 ' Zeit lesen
                ergebnis = CInt(uhr.ToString("HHmmss"))
            Case 36 ' Datum stellen
                uhrAbstand = New Date(wert \ 10000, wert \ 100 Mod 100, wert Mod 100) + uhr.TimeOfDay - Now
                ergebnis = wert
            Case 37 ' Zeit stellen
                uhrAbstand = uhr.Date + New TimeSpan(wert \ 10000, wert \ 100 Mod 100, wert Mod 100) - Now
                ergebnis = wert
                Console.WriteLine("clock set to " & (Now + uhrAbstand).ToString("yyyy-MM-dd HH:mm:ss"))
        End Select
        Dim antwort(11) As Byte
        antwort(0) = 40
        antwort(2) = 2
        antwort(3) = 1
        antwort(4) = befehl
        BitConverter.GetBytes(ergebnis).CopyTo(antwort, 5)
        For i As Integer = 1 To 8
            antwort(9) = antwort(9) Xor antwort(i)
        Next
        antwort(10) = 41
        Return antwort
    End Function
End Module
