Imports System.IO
Imports System.IO.Ports
Imports System.Globalization
Imports System.Drawing.Imaging

''' <summary>
''' Gemeinsame Variablen der Formulare und die Kommunikation mit dem CM38.
''' </summary>
Module Globale

#Region "Gemeinsame Variablen"

    ''' <summary>
    ''' Falls back to a CM38 folder under the user's documents when the setting is empty. The value
    ''' is read once, when the module is first used, so a later change of the setting does not move
    ''' it.
    ''' </summary>
    Public speicherPfad As String = IIf(My.Settings.SpeicherPfad = "", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CM38"), My.Settings.SpeicherPfad)
    Public dateiName As String = ""
    ''' <summary>
    ''' Count of valid entries in the three parallel arrays below. The arrays can be longer because
    ''' they always keep at least one element, so loops run to datenSatz - 1 and not to the array
    ''' bounds.
    ''' </summary>
    Public datenSatz As Integer = 0
    ''' <summary>
    ''' MessDatum, OZwei and Temp are parallel: index i in each belongs to the same measured value.
    ''' Reading, loading and drawing all resize or index them together.
    ''' </summary>
    Public MessDatum(0) As Date
    Public OZwei(0) As Double
    Public Temp(0) As Double
    Public DatenGelesen As Boolean = False
    ''' <summary>
    ''' Set by glob_DatenLoggerZeigerLesen once the pointer reaches the end of the logger memory,
    ''' which is SPEICHER_ZELLEN = 4 + 1675 × 4 = 6704 cells.
    ''' </summary>
    Public üLauf As Boolean = False
    Public warteSekunden As Integer = 0
    Public sHilfePfad As String = Path.Combine(Application.StartupPath, "de.chm")
    Public StandardDrucker As String
    ''' <summary>
    ''' Set to True on any failed open or bad reply by the serial code below; nothing in this module
    ''' sets it back to False.
    ''' </summary>
    Public VerbindungsProbleme As Boolean = False

#End Region

#Region "Protokoll des CM38"

    ' Befehle im Byte 4 des Telegramms (Init = 29 sendet frmSetup.AutoComTest selbst)
    Private Const BEF_ZEIGER As Byte = 30
    Private Const BEF_LESEN As Byte = 31
    Private Const BEF_LÖSCHEN As Byte = 32
    Private Const BEF_GESCHWINDIGKEIT As Byte = 33
    Private Const BEF_DATUM_LESEN As Byte = 34
    Private Const BEF_ZEIT_LESEN As Byte = 35
    Private Const BEF_DATUM_STELLEN As Byte = 36
    Private Const BEF_ZEIT_STELLEN As Byte = 37

    ''' <summary>
    ''' LOW_SPEED is also the starting value of baudRate, so every session begins at the slow rate.
    ''' </summary>
    Private Const LOW_SPEED As Integer = 4800
    Private Const HIGH_SPEED As Integer = 38400
    ' Ein Messwert belegt 4 Speicherzellen: Zeitpunkt (Sekunden seit 1.1.2000), O2 und Temperatur in Zehnteln, Reserve.
    ' Davor liegt der Kopf des Speichers (ebenfalls 4 Zellen), so zeigt auch ein leerer CM38 auf Zelle 4.
    Private Const ZELLEN_JE_WERT As Integer = 4
    Private Const KOPF_ZELLEN As Integer = 4
    ' Speichergröße des CM38 in Zellen
    Private Const SPEICHER_ZELLEN As Integer = KOPF_ZELLEN + 1675 * ZELLEN_JE_WERT
    ''' <summary>
    ''' Epoch of the logger's timestamps: a stored value is a number of seconds added to it.
    ''' </summary>
    Private ReadOnly Nullzeit As New Date(2000, 1, 1)

    ''' <summary>
    ''' One port object serves every command. Öffnen closes and reconfigures it each time, so only
    ''' one exchange sequence can use it at a time.
    ''' </summary>
    Private schnittStelle As New SerialPort
    ''' <summary>
    ''' Changes only after the CM38 echoes a requested speed, and takes effect at the next Öffnen.
    ''' </summary>
    Private baudRate As Integer = LOW_SPEED

    ''' <summary>
    ''' Öffnet die Schnittstelle aus My.Settings.ComPort mit der aktuellen Geschwindigkeit, 8N1.
    ''' </summary>
    Private Function Öffnen() As Boolean
        Try
            With schnittStelle
                ' Settings such as PortName cannot be changed on an open SerialPort, so a port
                ' that is still open is closed first.
                If .IsOpen Then .Close()
                .PortName = My.Settings.ComPort
                .BaudRate = baudRate
                .DataBits = 8
                .Parity = Parity.None
                .StopBits = StopBits.One
                ' If a reply is missing for one second, Read throws; Austausch catches that and
                ' treats it as a failed exchange.
                .ReadTimeout = 1000
                .Open()
                ' Drops bytes that arrived before this exchange, so stale data does not mix with
                ' the first reply.
                .DiscardInBuffer()
            End With
            Return True
        Catch ex As Exception
            VerbindungsProbleme = True
            Return False
        End Try
    End Function

    Private Sub Schließen()
        Try
            If schnittStelle.IsOpen Then schnittStelle.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sendet ein Telegramm (12 Bytes: 40, 0 2 1, Befehl, Int32, XOR der Bytes 1–8, 41, 0) und gibt
    ''' den Wert der Antwort (Bytes 5–8) zurück; Nothing, wenn keine gültige Antwort kommt.
    ''' </summary>
    Private Function Austausch(befehl As Byte, wert As Integer) As Integer?
        ' The array starts as zeros, so byte 9 begins at 0 before it collects the XOR, and byte 11
        ' stays 0.
        Dim telegramm(11) As Byte
        telegramm(0) = 40
        telegramm(1) = 0
        telegramm(2) = 2
        telegramm(3) = 1
        telegramm(4) = befehl
        ' Puts the value into bytes 5–8 in the machine's byte order, as BitConverter produces it.
        BitConverter.GetBytes(wert).CopyTo(telegramm, 5)
        ' Example: command 30 with value 0 gives the checksum 0 Xor 2 Xor 1 Xor 30 = 29.
        For i As Integer = 1 To 8
            telegramm(9) = telegramm(9) Xor telegramm(i)
        Next
        telegramm(10) = 41
        Try
            schnittStelle.Write(telegramm, 0, telegramm.Length)
            Dim antwort(11) As Byte
            Dim gelesen As Integer = 0
            ' Read can return fewer bytes than requested, so the loop continues until all 12 reply
            ' bytes are in.
            While gelesen < antwort.Length
                ' 0 Bytes: die Gegenstelle ist fort
                Dim anzahl As Integer = schnittStelle.Read(antwort, gelesen, antwort.Length - gelesen)
                If anzahl = 0 Then Throw New IOException()
                gelesen += anzahl
            End While
            Dim prüfung As Byte = 0
            ' The reply is checked with the same XOR over its bytes 1–8.
            For i As Integer = 1 To 8
                prüfung = prüfung Xor antwort(i)
            Next
            ' The reply must have the start and end bytes, echo the command that was sent and
            ' match its checksum. Anything else counts as no answer.
            If antwort(0) <> 40 Or antwort(10) <> 41 Or antwort(4) <> befehl Or antwort(9) <> prüfung Then
                VerbindungsProbleme = True
                Return Nothing
            End If
            Return BitConverter.ToInt32(antwort, 5)
        Catch ex As Exception
            VerbindungsProbleme = True
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Ein einzelner Befehl mit eigenem Öffnen und Schließen der Schnittstelle.
    ''' </summary>
    Private Function Befehl(befehlsByte As Byte, wert As Integer) As Integer?
        ' Opens the port for this one command and closes it afterwards. Because the port is
        ' shared, a call made while glob_DatenLesen holds it open would close it under that loop.
        If Not Öffnen() Then Return Nothing
        Dim antwort As Integer? = Austausch(befehlsByte, wert)
        Schließen()
        Return antwort
    End Function

#End Region

#Region "Datenlogger"

    ''' <summary>
    ''' Liest den Speicherzeiger (Kopf und 4 Zellen je Messwert); 0, wenn der CM38 nicht antwortet.
    ''' </summary>
    Public Function glob_DatenLoggerZeigerLesen() As Integer
        ' Returns the raw cell count: 4 for an empty logger, and 4 + 4 × n when n values are
        ' stored.
        Dim zeiger As Integer? = Befehl(BEF_ZEIGER, 0)
        If Not zeiger.HasValue Then Return 0
        üLauf = zeiger.Value >= SPEICHER_ZELLEN
        Return zeiger.Value
    End Function

    Public Sub glob_HighSpeed()
        ' Integer?.Equals returns False when there was no reply, so the local speed changes only
        ' when the CM38 answers with exactly the requested rate.
        If Befehl(BEF_GESCHWINDIGKEIT, HIGH_SPEED).Equals(HIGH_SPEED) Then baudRate = HIGH_SPEED
    End Sub

    Public Sub glob_LowSpeed()
        If Befehl(BEF_GESCHWINDIGKEIT, LOW_SPEED).Equals(LOW_SPEED) Then baudRate = LOW_SPEED
    End Sub

    ''' <summary>
    ''' Läuft im BackgroundWorker: liest alle Messwerte in MessDatum, OZwei und Temp.
    ''' </summary>
    Public Sub glob_DatenLesen()
        ' Keeps the port open for the whole read instead of using Befehl, which avoids an open and
        ' close for every cell.
        If Not Öffnen() Then Exit Sub
        Dim zeiger As Integer? = Austausch(BEF_ZEIGER, 0)
        ' No reply counts as pointer 0, and Math.Max keeps the count from going negative. Example:
        ' pointer 16 gives (16 − 4) \ 4 = 3 values; pointer 4 gives 0.
        Dim anzahl As Integer = Math.Max(If(zeiger, 0) - KOPF_ZELLEN, 0) \ ZELLEN_JE_WERT
        ' The arrays keep at least one element even when there are no values, so index 0 stays
        ' valid; datenSatz tells how many entries are real.
        ReDim MessDatum(Math.Max(anzahl - 1, 0)), OZwei(Math.Max(anzahl - 1, 0)), Temp(Math.Max(anzahl - 1, 0))
        datenSatz = 0
        ' Each value takes three reads: the timestamp at the cell, O2 at +1 and temperature at +2.
        ' The reserve cell at +3 is not read.
        For i As Integer = 0 To anzahl - 1
            Dim zelle As Integer = KOPF_ZELLEN + i * ZELLEN_JE_WERT
            Dim zeitpunkt As Integer? = Austausch(BEF_LESEN, zelle)
            Dim o2 As Integer? = Austausch(BEF_LESEN, zelle + 1)
            Dim grad As Integer? = Austausch(BEF_LESEN, zelle + 2)
            ' The loop stops at the first failed read, and datenSatz then counts only the values
            ' read completely before it.
            If Not (zeitpunkt.HasValue And o2.HasValue And grad.HasValue) Then Exit For
            MessDatum(i) = Nullzeit.AddSeconds(zeitpunkt.Value)
            ' The logger stores tenths, so a raw 207 becomes 20.7.
            OZwei(i) = o2.Value / 10
            Temp(i) = grad.Value / 10
            datenSatz = i + 1
        Next
        Schließen()
        ' This flag is set even when the pointer read failed or the loop stopped early; only
        ' datenSatz shows whether anything arrived.
        DatenGelesen = True
    End Sub

    ''' <summary>
    ''' Löscht den Speicher des CM38; True, wenn der CM38 das Löschen bestätigt.
    ''' </summary>
    Public Function glob_DatenLoggerLöschen() As Boolean
        ' The CM38 confirms the deletion with the value 1; no reply gives False.
        Return Befehl(BEF_LÖSCHEN, 0).Equals(1)
    End Function

    Public Function glob_DatumLesen() As String
        Dim datum As Integer? = Befehl(BEF_DATUM_LESEN, 0)
        If Not datum.HasValue Then Return ""
        ' Integer division splits the packed digits: \ 10000 leaves the year, \ 100 Mod 100 the
        ' month and Mod 100 the day. No reply gives an empty string.
        Return DateSerial(datum \ 10000, datum \ 100 Mod 100, datum Mod 100).ToShortDateString()
    End Function

    Public Function glob_ZeitLesen() As String
        Dim zeit As Integer? = Befehl(BEF_ZEIT_LESEN, 0)
        If Not zeit.HasValue Then Return ""
        ' Uses the same split as the date: a reply of 123456 gives 12, 34 and 56, shown in the
        ' current culture's long time format.
        Return TimeSerial(zeit \ 10000, zeit \ 100 Mod 100, zeit Mod 100).ToLongTimeString()
    End Function

    ''' <summary>
    ''' Überträgt das Datum des PCs (jjjjmmtt); True, wenn der CM38 es übernommen hat.
    ''' </summary>
    Public Function glob_DatumÄndern() As Boolean
        ' Packs the digits of the PC's date into one integer. Success means the CM38 echoed
        ' exactly this number.
        Dim datum As Integer = CInt(Format(Now, "yyyyMMdd"))
        Return Befehl(BEF_DATUM_STELLEN, datum).Equals(datum)
    End Function

    ''' <summary>
    ''' Überträgt die Uhrzeit des PCs (hhmmss); True, wenn der CM38 sie übernommen hat.
    ''' </summary>
    Public Function glob_ZeitÄndern() As Boolean
        ' Uses HH, the 24-hour clock, so 08:05:09 becomes 80509.
        Dim zeit As Integer = CInt(Format(Now, "HHmmss"))
        Return Befehl(BEF_ZEIT_STELLEN, zeit).Equals(zeit)
    End Function

#End Region

#Region "Dateien und Diagramm"

    ''' <summary>
    ''' Speichert die Messwerte als Text, je Zeile "jjjj-MM-tt HH:mm:ss;O2;Temp" (unabhängig von der Sprache).
    ''' </summary>
    Public Sub glob_DatenSpeichern(unter As Boolean)
        ' Without a dialog, the file is written to speicherPfad under the current dateiName.
        Dim pfad As String = Path.Combine(speicherPfad, dateiName)
        ' Save As, or a first save with no name yet, asks for a path. Cancelling returns without
        ' writing anything or marking the data as saved.
        If unter Or dateiName = "" Then
            Dim dlg As SaveFileDialog = frmÜbersicht.dlgSpUnter
            dlg.InitialDirectory = speicherPfad
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            pfad = dlg.FileName
            ' Only the file name is kept; later saves and the diagram take their names from it.
            dateiName = Path.GetFileName(pfad)
        End If
        ' StreamWriter replaces an existing file, so saving fewer values leaves only those lines
        ' in it.
        Using schreiber As New StreamWriter(pfad)
            For i As Integer = 0 To datenSatz - 1
                ' The invariant culture keeps the decimal point a dot in every language, which
                ' glob_DateiLesen relies on when it parses the file.
                schreiber.WriteLine(String.Format(CultureInfo.InvariantCulture, "{0:yyyy-MM-dd HH:mm:ss};{1};{2}", MessDatum(i), OZwei(i), Temp(i)))
            Next
        End Using
        frmHintergrund.geSpeichert = True
    End Sub

    ''' <summary>
    ''' Liest eine mit glob_DatenSpeichern geschriebene Datei; False mit Meldung, wenn das nicht geht.
    ''' </summary>
    Public Function glob_DateiLesen(pfad As String) As Boolean
        Try
            ' Each line must split on ';' into at least three parts, with the exact timestamp
            ' format. Any bad line throws and is reported in the Catch block.
            Dim zeilen() As String = File.ReadAllLines(pfad)
            ReDim MessDatum(Math.Max(zeilen.Length - 1, 0)), OZwei(Math.Max(zeilen.Length - 1, 0)), Temp(Math.Max(zeilen.Length - 1, 0))
            For i As Integer = 0 To zeilen.Length - 1
                Dim teile() As String = zeilen(i).Split(";"c)
                MessDatum(i) = Date.ParseExact(teile(0), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                OZwei(i) = Double.Parse(teile(1), CultureInfo.InvariantCulture)
                Temp(i) = Double.Parse(teile(2), CultureInfo.InvariantCulture)
            Next
            ' An empty file gives zero values and still returns True.
            datenSatz = zeilen.Length
            Return True
        Catch ex As Exception
            ' The arrays may already hold part of the file, but setting datenSatz to 0 makes them
            ' count as empty.
            datenSatz = 0
            MessageBox.Show(ex.Message, My.Resources.Datei & pfad, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Zeichnet O2 und Temperatur über der Zeit, zeigt das Bild in einem Fenster und speichert es
    ''' im Speicherpfad im Format aus My.Settings.GrafikFormat.
    ''' </summary>
    Public Sub glob_ZeichneDiagramm()
        If datenSatz < 1 Then Exit Sub
        Dim bild As New Bitmap(800, 500)
        Dim rand As Integer = 50
        ' The plot area is 700 × 400 pixels inside a 50-pixel margin.
        Dim breite As Integer = bild.Width - 2 * rand
        Dim höhe As Integer = bild.Height - 2 * rand
        Dim start As Date = MessDatum(0)
        ' Uses at least one second, so a single value or identical times do not cause a division
        ' by zero.
        Dim dauer As Double = Math.Max((MessDatum(datenSatz - 1) - start).TotalSeconds, 1)
        ' Both curves share one vertical scale, from 0 up to the largest O2 or temperature value,
        ' with a minimum of 1.
        Dim größter As Double = 1
        For i As Integer = 0 To datenSatz - 1
            größter = Math.Max(größter, Math.Max(OZwei(i), Temp(i)))
        Next
        Using g As Graphics = Graphics.FromImage(bild)
            g.Clear(Color.White)
            g.DrawRectangle(Pens.Black, rand, rand, breite, höhe)
            Dim schrift As New Font("Arial", 9)
            g.DrawString(Format(start, "g"), schrift, Brushes.Black, rand, rand + höhe + 5)
            g.DrawString(Format(MessDatum(datenSatz - 1), "g"), schrift, Brushes.Black, rand + breite - 110, rand + höhe + 5)
            g.DrawString(Math.Round(größter, 1).ToString(), schrift, Brushes.Black, 5, rand)
            g.DrawString("O2 %", schrift, Brushes.Blue, rand, 20)
            g.DrawString("°C", schrift, Brushes.Red, rand + 60, 20)
            Dim o2Punkte(datenSatz - 1) As PointF
            Dim tempPunkte(datenSatz - 1) As PointF
            For i As Integer = 0 To datenSatz - 1
                ' A value halfway through the time span lands at x = 50 + 0.5 × 700 = 400. With
                ' größter at 20.9, an O2 of 20.7 lands at y = 450 − 20.7 / 20.9 × 400 ≈ 53.8.
                Dim x As Single = rand + CSng((MessDatum(i) - start).TotalSeconds / dauer * breite)
                o2Punkte(i) = New PointF(x, rand + höhe - CSng(OZwei(i) / größter * höhe))
                tempPunkte(i) = New PointF(x, rand + höhe - CSng(Temp(i) / größter * höhe))
            Next
            ' DrawLines needs at least two points, so a single value gets no curve.
            If datenSatz > 1 Then
                g.DrawLines(Pens.Blue, o2Punkte)
                g.DrawLines(Pens.Red, tempPunkte)
            End If
        End Using

        Dim bildFormat As ImageFormat = ImageFormat.Png
        ' An empty or unrecognised setting keeps PNG.
        Select Case LCase(My.Settings.GrafikFormat)
            Case "bmp" : bildFormat = ImageFormat.Bmp
            Case "gif" : bildFormat = ImageFormat.Gif
            Case "jpg", "jpeg" : bildFormat = ImageFormat.Jpeg
            Case "tif", "tiff" : bildFormat = ImageFormat.Tiff
        End Select
        Dim name As String = If(dateiName = "", "Diagramm", Path.GetFileNameWithoutExtension(dateiName))
        ' The extension is the setting in lowercase, or png when the setting is empty. An
        ' unrecognised setting therefore produces PNG data under that extension.
        bild.Save(Path.Combine(speicherPfad, name & "." & If(My.Settings.GrafikFormat = "", "png", LCase(My.Settings.GrafikFormat))), bildFormat)

        Dim fenster As New Form
        fenster.Text = name
        fenster.ClientSize = bild.Size
        ' The PictureBox keeps using the bitmap, so the bitmap is not disposed here.
        fenster.Controls.Add(New PictureBox With {.Image = bild, .Dock = DockStyle.Fill})
        fenster.Show()
    End Sub

#End Region

End Module
