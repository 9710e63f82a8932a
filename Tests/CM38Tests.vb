Imports System.Globalization
Imports System.Drawing.Imaging

''' <summary>
''' CM38 im Testprozess: Hauptfenster, Menüs und Globale, wie das Programm sie verbindet.
''' </summary>
<Collection("CM38")>
Public Class StartUndSpracheTests
    Implements IDisposable

    ''' <summary>
    ''' Each test ends by disposing the main window, clearing the default form instances and
    ''' resetting both cultures to invariant, so the next test gets fresh forms.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Schließen()
    End Sub

    <Fact>
    Public Sub ErsterStartFragtSpracheUndSetupUndZeigtÜbersicht()
        ' Simulates a first start: NeuStart is set and no language is chosen, so the language
        ' dialog and the setup must come before the overview.
        Global.CM38.My.Settings.NeuStart = True
        Global.CM38.My.Settings.Sprache = ""
        speicherPfad = Path.Combine(NeuerOrdner(), "ablage")
        Using d As New Dialoge()
            ' Answers the language dialog with English, and the setup with Save, as soon as each
            ' one opens modally.
            d.Bei("frmSprachWahl", Sub(f)
                                       CType(f, frmSprachWahl).rbEn.Checked = True
                                       CType(f, frmSprachWahl).btnOK.PerformClick()
                                   End Sub)
            d.Bei("frmSetup", Sub(f) CType(f, frmSetup).btnSpeichern.PerformClick())
            Dim h As frmHintergrund = Global.CM38.My.MyProject.Forms.frmHintergrund
            h.Show()
            Assert.True(Warten(Function() Global.CM38.My.MyProject.Forms.frmÜbersicht.Visible))
            ' Exactly one message box is expected: the first-start notice.
            Assert.Equal(Global.CM38.My.Resources.frmHintergrund_NeuStartText, d.Meldungen.Single())
            Assert.False(Global.CM38.My.Settings.NeuStart)
            Assert.Equal("en", Global.CM38.My.Settings.Sprache)
            Assert.True(h.mnuSEn.Checked)
            ' Saving in the setup must have created the storage folder set above.
            Assert.True(Directory.Exists(speicherPfad))
            Assert.Same(h, Global.CM38.My.MyProject.Forms.frmÜbersicht.MdiParent)
        End Using
    End Sub

    <Fact>
    Public Sub EnglischAusDenEinstellungenGibtEnglischeMenüs()
        ' Here the language comes from the settings, not from a dialog.
        Dim h As frmHintergrund = Hauptfenster("en")
        Assert.Equal("&File", h.DateiToolStripMenuItem.Text)
        Assert.Equal("&Help", h.mnuHilfe.Text)
        Assert.True(h.mnuSEn.Checked)
        Assert.False(h.mnuSDe.Checked)
        ' "en" gilt als aktiv: ein Klick auf Englisch fragt nicht
        Using d As New Dialoge()
            Klick(h, "tsmEn_Click")
            ' Pumps the message loop for about one second with a condition that never holds, so a
            ' message box raised by the click would have time to appear and be recorded.
            Warten(Function() False, 1)
            Assert.Empty(d.Meldungen)
        End Using
    End Sub

    <Fact>
    Public Sub SprachUmstellungMitNeinBehältSpracheUndHaken()
        Dim h As frmHintergrund = Hauptfenster("de")
        ' The queued No rejects the switch to French.
        Using d As New Dialoge(DialogResult.No)
            Klick(h, "tsmFr_Click")
            Assert.Equal(1, d.Meldungen.Count)
        End Using
        Assert.Equal("de", Global.CM38.My.Settings.Sprache)
        Assert.True(h.mnuSDe.Checked)
        Assert.False(h.mnuSFr.Checked)
        Assert.True(h.Visible)
    End Sub

    <Fact>
    Public Sub InfoZeigtProgrammUndVersion()
        Dim h As frmHintergrund = Hauptfenster()
        h.mnuHInfo.PerformClick()
        Dim info As frmInfo = Global.CM38.My.MyProject.Forms.frmInfo
        ' The Info window opens from the menu, so the test waits until it is shown.
        Assert.True(Warten(Function() info.Visible))
        Assert.Equal("CM38", info.lblProdukt.Text)
        Assert.Contains(Global.CM38.My.Application.Info.Version.ToString(), info.lblVersion.Text)
        info.btnSchließen.PerformClick()
        ' Closing the window must dispose it.
        Assert.True(Warten(Function() info.IsDisposed))
    End Sub

    <Fact>
    Public Sub HilfeZeigtAufDieChmDatei()
        Dim h As frmHintergrund = Hauptfenster()
        Assert.Equal(sHilfePfad, h.meineHilfe.HelpNamespace)
        Assert.EndsWith("de.chm", sHilfePfad)
        ' The three help items are only clicked; the test passes as long as none of them throws.
        h.mnuHInhalt.PerformClick()
        h.mnuHIndex.PerformClick()
        h.mnuHSuchen.PerformClick()
    End Sub
End Class

''' <summary>
''' Tests in one xUnit collection never run in parallel. This matters because they all share the
''' module state in Globale and the default form instances.
''' </summary>
<Collection("CM38")>
Public Class LoggerTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Schließen()
    End Sub

    ''' <summary>
    ''' Starts a read from the menu, then waits until the background worker is done and either rows
    ''' or a message box have appeared.
    ''' </summary>
    Private Shared Function Lesen(h As frmHintergrund, d As Dialoge) As frmÜbersicht
        Dim ü As frmÜbersicht = Global.CM38.My.MyProject.Forms.frmÜbersicht
        h.tsmnuLesen.PerformClick()
        Assert.True(Warten(Function() Not ü.BackgroundWorker1.IsBusy AndAlso (ü.dgvDaten.Rows.Count > 0 Or d.Meldungen.Count > 0)))
        Return ü
    End Function

    <Fact>
    Public Sub LesenZeigtAlleMesswerteDesLoggers()
        ' Logger(3) runs the script that answers as a CM38 holding three values.
        Using ersatz As IDisposable = Logger(3), d As New Dialoge()
            Dim ü As frmÜbersicht = Lesen(Hauptfenster(), d)
            Assert.Equal(3, ü.dgvDaten.Rows.Count)
            Assert.Equal(3, datenSatz)
            ' The first cell shows a four-digit running number.
            Assert.Equal("0003", ü.dgvDaten.Rows(2).Cells(0).Value)
            ' Index 2 is the third value: 20 minutes after the first, with O2 20.9 − 0.2 = 20.7
            ' and temperature 15 + 0.2 = 15.2, compared to 5 decimal places.
            Assert.Equal(New Date(2026, 12, 1, 8, 20, 0), MessDatum(2))
            Assert.Equal(20.7, OZwei(2), 5)
            Assert.Equal(15.2, Temp(2), 5)
            Assert.True(Global.CM38.My.MyProject.Forms.frmHintergrund.tsmnuSpeichern.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub LeererLoggerMeldetLeerenSpeicher()
        Using ersatz As IDisposable = Logger(0), d As New Dialoge()
            Dim ü As frmÜbersicht = Lesen(Hauptfenster(), d)
            Assert.Contains(Global.CM38.My.Resources.frmÜberSicht_SpLeerT1, d.Meldungen.Single())
            Assert.Equal(0, ü.dgvDaten.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LöschenLeertDenLoggerUndDieTabelle()
        ' The queued Yes and OK answer the message boxes in the order they appear.
        Using ersatz As IDisposable = Logger(2), d As New Dialoge(DialogResult.Yes, DialogResult.OK)
            Dim h As frmHintergrund = Hauptfenster()
            Dim ü As frmÜbersicht = Lesen(h, d)
            h.geSpeichert = True
            h.mnuLöschen.PerformClick()
            Assert.Equal(Global.CM38.My.Resources.frmHinterGrund_DGelöschtT, d.Meldungen.Last())
            Assert.Equal(0, ü.dgvDaten.Rows.Count)
            ' After deletion the pointer is back at 4, the header size of an empty logger.
            Assert.Equal(4, glob_DatenLoggerZeigerLesen())
        End Using
    End Sub

    <Fact>
    Public Sub UhrStellenÜbertrağtDatumUndZeitDesPCs()
        Using ersatz As IDisposable = Logger(0), d As New Dialoge()
            Dim h As frmHintergrund = Hauptfenster()
            h.tsmnuUhrStellen.PerformClick()
            Assert.EndsWith(Global.CM38.My.Resources.frmHintergrund_UhrStOK, d.Meldungen.Single())
            Assert.Equal(Today.ToShortDateString(), glob_DatumLesen())
            ' The time read back must be within 5 seconds of the PC's clock.
            Assert.True(Math.Abs((Date.Parse(glob_ZeitLesen()) - Now).TotalSeconds) < 5)
        End Using
    End Sub

    <Fact>
    Public Sub OhneLoggerMeldetUhrStellenEinProblemUndLesenNichts()
        Dim h As frmHintergrund = Hauptfenster()
        ' A port name that does not exist makes every open fail.
        Global.CM38.My.Settings.ComPort = "/dev/ttyUSB9"
        ' Cleared first, so the test can see the flag being set again.
        VerbindungsProbleme = False
        Using d As New Dialoge()
            h.tsmnuUhrStellen.PerformClick()
            Assert.Equal(Global.CM38.My.Resources.frmHintergrund_UhrStProb, d.Meldungen.Single())
        End Using
        ' With no reply, the pointer reads as 0 and deletion reports no confirmation.
        Assert.Equal(0, glob_DatenLoggerZeigerLesen())
        Assert.True(VerbindungsProbleme)
        Assert.False(glob_DatenLoggerLöschen())
    End Sub

    <Fact>
    Public Sub SetupFindetDenLoggerAutomatischUndSpeichert()
        Using ersatz As IDisposable = Logger(1), d As New Dialoge(DialogResult.Yes)
            Global.CM38.My.Settings.ComPort = ""
            Global.CM38.My.Settings.AutoComPort = False
            Dim s As New frmSetup()
            s.Show()
            Assert.Contains("/dev/ttyUSB0", s.cboComPort.Items.Cast(Of String)())
            s.chkAutoInterface.Checked = True
            ' Ticking automatic detection searches at once; the visible OK picture shows the
            ' logger was found.
            Assert.True(s.picOK.Visible)
            Assert.Equal("/dev/ttyUSB0", s.cboComPort.Text)
            s.btnSpeichern.PerformClick()
            Assert.Equal("/dev/ttyUSB0", Global.CM38.My.Settings.ComPort)
            Assert.True(Global.CM38.My.Settings.AutoComPort)
        End Using
    End Sub

    <Fact>
    Public Sub SetupOhneLoggerMeldetNichtGefundenUndAbbrechenFragtNachÄnderung()
        ' Yes, OK and No answer the three expected messages in order; the second one is the
        ' not-found notice.
        Using d As New Dialoge(DialogResult.Yes, DialogResult.OK, DialogResult.No)
            Global.CM38.My.Settings.AutoComPort = False
            Dim s As New frmSetup()
            s.Show()
            s.chkAutoInterface.Checked = True
            Assert.Equal(Global.CM38.My.Resources.frmSetup_CMNichtGefundenText, d.Meldungen(1))
            Assert.False(s.chkAutoInterface.Checked)
            Assert.False(s.picOK.Visible)
            ' Cancelling after a change asks once more. The No answer keeps the form open, so the
            ' test disposes it itself.
            s.btnAbbrechen.PerformClick()
            Assert.Equal(3, d.Meldungen.Count)
            Assert.True(s.Visible)
            s.Dispose()
        End Using
    End Sub
End Class

<Collection("CM38")>
Public Class DateiDruckDiagrammTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Schließen()
    End Sub

    <Fact>
    Public Sub SpeichernUndÖffnenGebenDieMesswerteZurückAuchInAndererSprache()
        Dim h As frmHintergrund = Hauptfenster()
        Messwerte(3)
        dateiName = ""
        Dim datei As String = Path.Combine(speicherPfad, "m1.txt")
        Using d As New Dialoge()
            ' The file name is set on the dialog in advance; Dialoge only presses its OK button.
            Global.CM38.My.MyProject.Forms.frmÜbersicht.dlgSpUnter.FileName = datei
            Klick(h, "mnuSpeichernUnter_Click")
        End Using
        Assert.True(h.geSpeichert)
        Assert.Equal("m1.txt", dateiName)
        ' Saving one value without a dialog overwrites the file, leaving a single line.
        Messwerte(1)
        glob_DatenSpeichern(False)
        Assert.Single(File.ReadAllLines(datei))
        Messwerte(3)
        glob_DatenSpeichern(False)

        ' French culture uses a decimal comma, yet opening must still read the dot-separated file
        ' correctly.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("fr-FR")
        Using d As New Dialoge()
            h.dlgDateiPfad.FileName = datei
            h.mnuÖffnen.PerformClick()
        End Using
        Dim ü As frmÜbersicht = Global.CM38.My.MyProject.Forms.frmÜbersicht
        Assert.Equal(3, ü.dgvDaten.Rows.Count)
        Assert.Equal(New Date(2026, 12, 1, 8, 20, 0), MessDatum(2))
        Assert.Equal(20.7, OZwei(2), 5)
        Assert.Equal(15.2, Temp(2), 5)
        Assert.True(ü.lblDateiName.Visible)
        Assert.Contains("m1.txt", ü.lblDateiName.Text)
    End Sub

    <Fact>
    Public Sub KaputteDateiGibtFalseMitMeldung()
        Dim datei As String = Path.Combine(NeuerOrdner(), "kaputt.txt")
        ' A line without ';' fails on its missing fields.
        File.WriteAllText(datei, "kein Messwert")
        Using d As New Dialoge()
            Assert.False(glob_DateiLesen(datei))
            Assert.Single(d.Meldungen)
        End Using
        Assert.Equal(0, datenSatz)
    End Sub

    <Fact>
    Public Sub TabelleVerwerfenLeertÜbersichtUndSperrtMenüs()
        Dim h As frmHintergrund = Hauptfenster()
        Messwerte(2)
        Global.CM38.My.MyProject.Forms.frmÜbersicht.DatenAnzeigen()
        Using d As New Dialoge(DialogResult.Yes)
            h.mnuTabVerwerfen.PerformClick()
            Assert.Single(d.Meldungen)
        End Using
        Assert.Equal(0, Global.CM38.My.MyProject.Forms.frmÜbersicht.dgvDaten.Rows.Count)
        Assert.Equal(0, datenSatz)
        ' All four menus that need data must be disabled.
        Assert.False(h.mnuSpeichern.Enabled Or h.mnuDrucken.Enabled Or h.mnuDiagramm.Enabled Or h.tsmnuTabVerwerfen.Enabled)
    End Sub

    <Fact>
    Public Sub DruckenSetztJeSeite45ZeilenMitKopfUndFuß()
        Dim h As frmHintergrund = Hauptfenster()
        ' 100 rows at 45 per page give 45 + 45 + 10, so three pages.
        Messwerte(100)
        Global.CM38.My.MyProject.Forms.frmÜbersicht.DatenAnzeigen()
        Dim ablage As String = "/root/PDF"
        ' Files that exist before printing are remembered, so only the new PDF counts.
        Dim vorher As New HashSet(Of String)(If(Directory.Exists(ablage), Directory.GetFiles(ablage), New String() {}))
        Using d As New Dialoge()
            h.tsmnuDrucken.PerformClick()
            Assert.Equal(Global.CM38.My.Resources.frmHintergrund_DruckErfolgT, d.Meldungen.Single())
        End Using
        Dim pdf As String = Nothing
        ' Waits up to 30 seconds for a new, non-empty PDF, then one more second so the writing can
        ' finish.
        Assert.True(Warten(Function()
                               pdf = If(Directory.Exists(ablage), Directory.GetFiles(ablage, "*.pdf").FirstOrDefault(Function(f) Not vorher.Contains(f)), Nothing)
                               Return pdf IsNot Nothing AndAlso New FileInfo(pdf).Length > 0
                           End Function, 30))
        Threading.Thread.Sleep(1000)
        ' pdftotext separates pages with a form feed, character 12.
        Dim text As String = Ausgabe("pdftotext", "-layout """ & pdf & """ -")
        Dim seiten() As String = text.Split(ChrW(12)).Where(Function(s) s.Trim() <> "").ToArray()
        Assert.Equal(3, seiten.Length)
        Dim nummern As New List(Of Integer)
        For Each seite As String In seiten
            ' Only lines that start with four digits and a space are data rows; their numbers must
            ' run from 1 to 100 in order across the pages.
            Dim zeilen = seite.Split(ChrW(10)).Select(Function(z) z.Trim()).Where(Function(z) System.Text.RegularExpressions.Regex.IsMatch(z, "^\d{4} ")).ToList()
            nummern.AddRange(zeilen.Select(Function(z) CInt(z.Substring(0, 4))))
            Assert.Contains("Daten CM38", seite)
            Assert.Contains("Beispiel Sensorik", seite)
        Next
        Assert.Equal(Enumerable.Range(1, 100), nummern)
        Assert.Equal(45, seiten(0).Split(ChrW(10)).Count(Function(z) System.Text.RegularExpressions.Regex.IsMatch(z.Trim(), "^\d{4} ")))
        Assert.Contains("Seite 3", seiten(2))
    End Sub

    <Fact>
    Public Sub DiagrammWirdImGewähltenFormatGespeichertUndGezeigt()
        Dim h As frmHintergrund = Hauptfenster()
        Messwerte(5)
        ' The image name comes from dateiName without its extension, so m2.txt gives m2.jpg.
        dateiName = "m2.txt"
        Global.CM38.My.Settings.GrafikFormat = "jpg"
        Global.CM38.My.MyProject.Forms.frmÜbersicht.DatenAnzeigen()
        h.tsmnuDiagramm.PerformClick()
        Dim bild As String = Path.Combine(speicherPfad, "m2.jpg")
        Assert.True(File.Exists(bild))
        Using b As Image = Image.FromFile(bild)
            Assert.Equal(ImageFormat.Jpeg, b.RawFormat)
        End Using
        ' The diagram window must be visible and titled with the same name.
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) f.Text = "m2" AndAlso f.Visible)
    End Sub
End Class
