' Main MDI window of the application: it sets the thread culture from the saved language, rebuilds
' its menus, runs first-start setup and then hosts frmÜbersicht as its only MDI child. Menu and
' toolstrip handlers drive the data logger through the Globale routines (read, delete, set clock,
' save, draw diagram) and reset the shared arrays MessDatum, OZwei and Temp plus the counter
' datenSatz whenever the data is replaced. The flags geLesen and geSpeichert gate every action
' that would discard unsaved readings through DatenVerlustWarnung. Changing language saves the
' choice, then starts an external program and closes the form.
Imports System.Threading
Imports System.Globalization
Imports System.IO
Public Class frmHintergrund
    ''' <summary>
    ''' Holds the form height at construction time; tsmnuLesen_Click restores the window to this
    ''' height when it hides the data grid.
    ''' </summary>
    Dim gesHöhe As Integer = Me.Height
    ''' <summary>
    ''' Stays False for the whole of the Load handler, so the call to SprachUmstellung made there
    ''' neither asks for confirmation nor restarts the program; it becomes True only at the end of
    ''' Load.
    ''' </summary>
    Dim geLaden As Boolean = False
    ''' <summary>
    ''' Set True when data comes from a file, as opposed to a logger read, and cleared when the
    ''' table is discarded.
    ''' </summary>
    Public vorhDatei As Boolean = False
    Public geLesen, geSpeichert As Boolean 'für Verlustwarnung
    ''' <summary>
    ''' The order matters here: the culture is set before InitializeComponent is run again so that
    ''' the rebuilt menus pick up the localized resources, and the settings dialogs must finish
    ''' before the overview form is shown.
    ''' </summary>
    Private Sub frmHintergrund_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Steuerung der Kultur, Datum und Währungsformate
        Dim sKultur As String = "de-DE"

        ' An empty or unrecognised language code leaves the default "de-DE"; for example "en" maps
        ' to "en-GB".
        If My.Settings.Sprache <> "" Then
            Select Case My.Settings.Sprache

                Case "de"
                    sKultur = "de-DE"
                Case "en"
                    sKultur = "en-GB"
                Case "es"
                    sKultur = "es-ES"
                Case "fr"
                    sKultur = "fr-FR"
                Case "it"
                    sKultur = "it-IT"
            End Select
        End If
        ' Both the formatting culture (dates, numbers, currency) and the UI culture used for
        ' resource lookup are switched.
        System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(sKultur)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(sKultur)

        ''bei Sprachumstellung Menu und Toolstrip neu laden
        mnuHaupt.Dispose() : tsmnuHaupt.Dispose() : Me.InitializeComponent()

        Me.WindowState = FormWindowState.Maximized

        'prüfen, ob Progpfadv existiert, wenn nein anlegen
        If Not Directory.Exists(speicherPfad) Then
            Directory.CreateDirectory(speicherPfad)
        End If

        '' erster Aufruf der Einstellungen

        If My.Settings.NeuStart Then
            ' On the first start the user must pick a language and then complete setup; cancelling
            ' either dialog ends the application at once.
            Dim erg As DialogResult = frmSprachWahl.ShowDialog
            If erg = Windows.Forms.DialogResult.OK Then
                MessageBox.Show(My.Resources.frmHintergrund_NeuStartText, My.Resources.frmHintergrund_NeuStartCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                'Setup als modalen Dialog aufrufen
                Dim res As DialogResult = frmSetup.ShowDialog()

                If res <> DialogResult.OK Then
                    MessageBox.Show(My.Resources.frmHintergrund_EinstAbbruchText, My.Resources.frmHintergrund_EinstAbbruchCaption)
                    End
                Else
                    ' NeuStart is only cleared after setup returns OK, so an aborted first run
                    ' shows the dialogs again on the next start.
                    My.Settings.NeuStart = False 'nur beim ersten Start aktiv
                End If
            Else
                End
            End If
        End If

        'Hilfedatei
        If My.Settings.Sprache = "" Then My.Settings.Sprache = "de"
        ' Runs with geLaden still False, so it only marks the current language in the menu and
        ' toolstrip and saves the setting.
        SprachUmstellung(My.Settings.Sprache)
        Me.Refresh()

        ' Called after the language has been settled, because the help file name is derived from
        ' My.Settings.Sprache.
        HilfeEinstellungen()

        frmÜbersicht.MdiParent = Me
        frmÜbersicht.Show()
        geLaden = True
    End Sub

    Private Sub tsmDe_Click(sender As Object, e As EventArgs) Handles tsmDe.Click, mnuSDe.Click
        ' Sprache auf Deutsch umstellen...
        If My.Application.UICulture.Name = "de-DE" Or My.Application.UICulture.Name = "de" Then Exit Sub
        SprachUmstellung("de")
    End Sub

    Private Sub tsmEn_Click(sender As Object, e As EventArgs) Handles tsmEn.Click, mnuSEn.Click
        ' Sprache auf Englisch umstellen...
        If My.Application.UICulture.Name = "en-GB" Or My.Application.UICulture.Name = "en" Then Exit Sub
        SprachUmstellung("en")
    End Sub

    Private Sub tsmEs_Click(sender As Object, e As EventArgs) Handles tsmEs.Click, mnuSEs.Click
        ' Sprache auf Spanisch umstellen...
        If My.Application.UICulture.Name = "es-ES" Or My.Application.UICulture.Name = "es" Then Exit Sub
        SprachUmstellung("es")
    End Sub

    Private Sub tsmFr_Click(sender As Object, e As EventArgs) Handles tsmFr.Click, mnuSFr.Click
        ' Sprache auf Französisch umstellen...
        If My.Application.UICulture.Name = "fr-FR" Or My.Application.UICulture.Name = "fr" Then Exit Sub
        SprachUmstellung("fr")
    End Sub

    Private Sub tsmIt_Click(sender As Object, e As EventArgs) Handles tsmIt.Click, mnuSIt.Click
        ' Sprache auf Italienisch umstellen...
        If My.Application.UICulture.Name = "it-IT" Or My.Application.UICulture.Name = "it" Then Exit Sub
        SprachUmstellung("it")
    End Sub

    ''' <summary>
    ''' Updates the flag images and menu checks for the chosen language and stores it; after
    ''' start-up it first asks for confirmation and, on Yes, launches a helper program and closes
    ''' this form.
    ''' </summary>
    Private Sub SprachUmstellung(idiom As String)

        ' Stays at its default value (neither Yes nor No) when geLaden is False, which keeps the
        ' restart branch below from running during Load.
        Dim erg As DialogResult
        If geLaden Then
            erg = MessageBox.Show(My.Resources.frmHintergrund_SprachumstellungWarnung1 & vbCrLf & vbCrLf & My.Resources.frmHintergrund_SprachumstellungWarnung2, My.Resources.frmHintergrund_SprachumstellungWarnungCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If erg = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        ' Every flag is first reset to its plain image and every menu entry unchecked, so only the
        ' selected language ends up highlighted.
        tsmDe.Image = My.Resources.de
        tsmEn.Image = My.Resources.en
        tsmFr.Image = My.Resources.fr
        tsmEs.Image = My.Resources.es
        tsmIt.Image = My.Resources.it
        mnuSDe.CheckState = CheckState.Unchecked
        mnuSEn.CheckState = CheckState.Unchecked
        mnuSFr.CheckState = CheckState.Unchecked
        mnuSEs.CheckState = CheckState.Unchecked
        mnuSIt.CheckState = CheckState.Unchecked

        ' Umstellung auf andere Sprache, falls noch nicht aktiv, bestätigen...
        Select Case idiom
            Case "de"
                tsmDe.Image = My.Resources.de_1
                mnuSDe.CheckState = CheckState.Checked
            Case "en"
                tsmEn.Image = My.Resources.en_1
                mnuSEn.CheckState = CheckState.Checked
            Case "fr"
                tsmFr.Image = My.Resources.fr_1
                mnuSFr.CheckState = CheckState.Checked
            Case "es"
                tsmEs.Image = My.Resources.es_1
                mnuSEs.CheckState = CheckState.Checked
            Case "it"
                tsmIt.Image = My.Resources.it_1
                mnuSIt.CheckState = CheckState.Checked
        End Select
        ' Saved before the restart so that the next start's Load picks up the new language.
        My.Settings.Sprache = idiom
        My.Settings.Save()

        If erg = Windows.Forms.DialogResult.Yes Then
            Dim p As New Process
            p.StartInfo.FileName = "C:\MelmeNia\bin\PrireRix.exe"
            Dim sArg1 As String = """" & Application.ExecutablePath & """"
            ' Executable file name without its extension, e.g. "CM38.exe" gives "CM38";
            ' LastIndexOf finds the final dot.
            Dim sArg2 As String = System.IO.Path.GetFileName(Application.ExecutablePath).Substring(0, System.IO.Path.GetFileName(Application.ExecutablePath).LastIndexOf("."))
            Dim sArg3 As String = idiom
            ' Arguments are the quoted full executable path, the bare program name and the
            ' language code, separated by spaces.
            p.StartInfo.Arguments = sArg1 & " " & sArg2 & " " & sArg3
            Try
                p.Start()
            Catch ex As Exception
                MessageBox.Show(My.Resources.frmHintergrund_SprachumstProb)
            Finally
                ' The form closes whether or not the process could be started.
                Me.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Uses "&lt;language&gt;.chm" in the start-up folder when it exists; otherwise sHilfePfad
    ''' keeps the value it already had.
    ''' </summary>
    Private Sub HilfeEinstellungen()
        ''Sprachabhängigkeit von Hilfedateien
        If File.Exists(Path.Combine(Application.StartupPath, My.Settings.Sprache & ".chm")) Then

            sHilfePfad = Path.Combine(Application.StartupPath, My.Settings.Sprache & ".chm")
        End If
        meineHilfe.HelpNamespace = sHilfePfad
    End Sub

    Private Sub frmHintergrund_HelpRequested(sender As System.Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' F1 on this form opens the help file at topic ID "1005".
        Help.ShowHelp(Me, meineHilfe.HelpNamespace, HelpNavigator.TopicId, "1005")
    End Sub

    Private Sub tsmnuSpeichern_Click(sender As Object, e As EventArgs) Handles tsmnuSpeichern.Click, mnuSpeichern.Click
        ' False selects a plain save and True in the next handler selects "save as", going by the
        ' menu items each call is wired to.
        Globale.glob_DatenSpeichern(False)
    End Sub
    Private Sub mnuSpeichernUnter_Click(sender As Object, e As EventArgs) Handles mnuSpeichernUnter.Click
        Globale.glob_DatenSpeichern(True)
    End Sub

    Private Sub mnuOptionen_Click(sender As Object, e As EventArgs) Handles mnuOptionen.Click
        Me.Cursor = Cursors.AppStarting
        frmSetup.Show()
    End Sub

    Private Sub mnuHInfo_Click(sender As Object, e As EventArgs) Handles HilfeToolStripButton.Click, mnuHInfo.Click
        frmInfo.Show()
    End Sub

    Private Sub mnuBeenden_Click(sender As Object, e As EventArgs) Handles mnuBeenden.Click
        End
    End Sub
    Private Sub tsmnuDrucken_Click(sender As Object, e As EventArgs) Handles tsmnuDrucken.Click, mnuDrucken.Click

        Dim g As Graphics = Me.CreateGraphics
        ' An unset or empty printer setting falls back to StandardDrucker.
        Dim Drucker As String = IIf(IsNothing(My.Settings.Drucker) Or My.Settings.Drucker = "", StandardDrucker, My.Settings.Drucker)
        Dim DruckDoc As New System.Drawing.Printing.PrintDocument
        DruckDoc.DocumentName = "Ausdruck CM38"
        DruckDoc.DefaultPageSettings.Landscape = False
        If Not IsNothing(Drucker) Then DruckDoc.PrinterSettings.PrinterName = Drucker

        'PrintPage-Event definieren
        AddHandler DruckDoc.PrintPage, AddressOf frmÜbersicht.ÜbersichtDrucken
        DruckDoc.PrinterSettings.Copies = 1

        Try
            frmÜbersicht.k = 0
            DruckDoc.Print()
            ' Print runs synchronously, so this success message appears only after printing
            ' returns without an exception; errors are shown with their message instead.
            MessageBox.Show(My.Resources.frmHintergrund_DruckErfolgT)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.frmHintergrund_DruckProblemC)
        End Try
        g.Dispose()

    End Sub

    Private Sub mnuÖffnen_Click(sender As Object, e As EventArgs) Handles mnuÖffnen.Click, tsmnuÖffnen.Click
        dlgDateiPfad.InitialDirectory = speicherPfad
        If dlgDateiPfad.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Keeps only the part after the last backslash, e.g. "...\Messung.txt" gives
            ' "Messung.txt".
            dateiName = dlgDateiPfad.FileName.Substring(dlgDateiPfad.FileName.LastIndexOf("\") + 1)
            frmÜbersicht.dgvDaten.Rows.Clear()
            datenSatz = 0
            ' The shared data arrays are cut back to one element and the record counter reset, so
            ' the file's records start from an empty set.
            ReDim MessDatum(0), OZwei(0), Temp(0)
            vorhDatei = True
            Me.Cursor = Cursors.AppStarting
            ' If reading fails the grid stays empty and nothing is displayed.
            If glob_DateiLesen(dlgDateiPfad.FileName) = False Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            frmÜbersicht.DatenAnzeigen()
            Me.Cursor = Cursors.Default
        End If


    End Sub

    Private Sub tsmnuLesen_Click(sender As Object, e As EventArgs) Handles tsmnuLesen.Click, mnuLesen.Click
        ' Datenlogger auslesen

        'falls noch nicht gespeicherte Daten vorhanden sind, kommt Warnung
        If geLesen And Not geSpeichert Then
            ' DatenVerlustWarnung returns True only on Cancel; after No the data has already been
            ' saved and reading goes ahead.
            If DatenVerlustWarnung() Then
                Exit Sub
            End If
        End If

        ''Speicherstatus zurücksetzen, damit später Daten gesichert werden
        geLesen = False
        geSpeichert = False

        Me.Cursor = Cursors.AppStarting
        DatenGelesen = False
        datenSatz = 0
        ReDim MessDatum(0), OZwei(0), Temp(0)
        If frmÜbersicht.dgvDaten.Visible = True Then
            frmÜbersicht.dgvDaten.Visible = False
            frmÜbersicht.dgvDaten.Rows.Clear()
            frmÜbersicht.pnlGesamt.Height = 120
            Me.Height = gesHöhe
            frmÜbersicht.ticker = 0
        End If
        ' The pointer read from the logger is divided by 4; a result of 0 means there is nothing
        ' to read and the handler stops.
        Dim DatenZeiger As Double = glob_DatenLoggerZeigerLesen() / 4
        If DatenZeiger = 0 Then Me.Cursor = Cursors.Default
        If DatenZeiger = 0 Then Exit Sub

        ' Values below 60 are raised to 60, e.g. a pointer of 100 gives 25, which becomes 60.
        If DatenZeiger < 60 Then DatenZeiger = 60

        ' Below 1675 the value also becomes the wait time and the progress bar maximum, e.g. a
        ' pointer of 4000 gives 1000.
        If üLauf = False And DatenZeiger < 1675 Then
            warteSekunden = CInt(DatenZeiger)
            frmÜbersicht.ProgressBar1.Maximum = CInt(DatenZeiger)
        End If

        'Sende "OK" und schalte HighSpeed ein
        glob_HighSpeed()

        ' The transfer itself runs on frmÜbersicht's BackgroundWorker, with Timer1 started
        ' alongside it; glob_HighSpeed has to run first so the logger is switched over before the
        ' worker begins.
        frmÜbersicht.BackgroundWorker1.RunWorkerAsync()
        frmÜbersicht.ProgressBar1.Visible = True
        frmÜbersicht.lblProZehnt.Text = "0 %"
        frmÜbersicht.lblProZehnt.Visible = True
        frmÜbersicht.lblProZehnt.BringToFront()
        frmÜbersicht.Timer1.Start()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub tsmnuLöschen_Click(sender As Object, e As EventArgs) Handles tsmnuLöschen.Click, mnuLöschen.Click
        If geLesen And Not geSpeichert Then
            If DatenVerlustWarnung() Then
                Exit Sub
            End If
        End If
        ' Deletion needs a second, explicit confirmation on top of the unsaved-data warning.
        Dim erg As DialogResult = MessageBox.Show(My.Resources.frmHintergrund_DatenLöschWarnungT1 & vbCrLf & My.Resources.frmHintergrund_DatenLöschWarnungT2, My.Resources.frmHintergrund_DatenLöschWarnungTC, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If erg = Windows.Forms.DialogResult.No Then Exit Sub
        ' If the logger reports failure the local data is left untouched.
        If Not glob_DatenLoggerLöschen() Then Exit Sub
        DatenGelesen = False
        datenSatz = 0
        ReDim MessDatum(0), OZwei(0), Temp(0)
        frmÜbersicht.dgvDaten.Rows.Clear()
        frmÜbersicht.pnlGesamt.Height = 120
        MessageBox.Show(My.Resources.frmHinterGrund_DGelöschtT, My.Resources.frmHinterGrund_DGelöschtC, MessageBoxButtons.OK, MessageBoxIcon.Information)
        'Button inaktivieren
        tsmnuDiagramm.Enabled = False
        Me.Cursor = Cursors.Default
        geLesen = False
    End Sub
    Private Sub tsmnuTabVerwerfen_Click(sender As Object, e As EventArgs) Handles tsmnuTabVerwerfen.Click, mnuTabVerwerfen.Click

        If geLesen And Not geSpeichert Then
            If DatenVerlustWarnung() Then
                Exit Sub
            End If

        End If

        vorhDatei = False

        ' Closing and showing frmÜbersicht again gives a freshly initialised overview; it has to
        ' be reattached as MDI child before it is shown.
        frmÜbersicht.Close()
        frmÜbersicht.MdiParent = Me
        frmÜbersicht.Show()
        datenSatz = 0
        ReDim MessDatum(0), OZwei(0), Temp(0)

        ' With no data loaded, diagram, save, print and discard are all disabled in both the menu
        ' and the toolstrip.
        mnuDiagramm.Enabled = False
        tsmnuDiagramm.Enabled = False
        mnuSpeichern.Enabled = False
        tsmnuSpeichern.Enabled = False
        mnuSpeichernUnter.Enabled = False
        mnuDrucken.Enabled = False
        tsmnuDrucken.Enabled = False
        tsmnuTabVerwerfen.Enabled = False
        mnuTabVerwerfen.Enabled = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mnuDiagramm_Click(sender As Object, e As EventArgs) Handles mnuDiagramm.Click, tsmnuDiagramm.Click
        glob_ZeichneDiagramm()
    End Sub

    Private Sub mnuHInhalt_Click(sender As Object, e As EventArgs) Handles mnuHInhalt.Click
        Help.ShowHelp(Me, sHilfePfad, HelpNavigator.TableOfContents)
    End Sub

    Private Sub mnuHIndex_Click(sender As Object, e As EventArgs) Handles mnuHIndex.Click
        Help.ShowHelp(Me, sHilfePfad, HelpNavigator.Index)
    End Sub

    Private Sub mnuHSuchen_Click(sender As Object, e As EventArgs) Handles mnuHSuchen.Click
        Help.ShowHelp(Me, sHilfePfad, HelpNavigator.Find, "")
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
        Dim sDatum As String = glob_DatumLesen()
        Dim sZeit As String = glob_ZeitLesen()
        If sDatum = "" Or sZeit = "" Then Exit Sub

        Dim dZeit As DateTime = CDate(sDatum & " " & sZeit)
        MessageBox.Show(CStr(dZeit))

    End Sub

    Private Sub tsmnuUhrStellen_Click(sender As Object, e As EventArgs) Handles mnuUhrStellen.Click, tsmnuUhrStellen.Click
        Me.Cursor = Cursors.WaitCursor
        ' And does not short-circuit in VB, so the time is set even when setting the date fails;
        ' success is reported only if both calls return True.
        Dim uhrGestellt As Boolean = glob_DatumÄndern() And glob_ZeitÄndern()
        If uhrGestellt Then MessageBox.Show(Now() & My.Resources.frmHintergrund_UhrStOK)
        If Not uhrGestellt Then MessageBox.Show(My.Resources.frmHintergrund_UhrStProb)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Offers to save unsaved logger data: No saves and returns False, Yes returns False without
    ''' saving, and only Cancel returns True so the caller stops.
    ''' </summary>
    Private Function DatenVerlustWarnung() As Boolean

        Dim neuAbbr As Boolean = False
        Dim antwort As DialogResult = MessageBox.Show(My.Resources.frmHinterGrund_DatenVerlustWarnungT1 & vbCrLf & My.Resources.frmHinterGrund_DatenVerlustWarnungT2, My.Resources.frmHinterGrund_DatenVerlustWarnungC, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If antwort = Windows.Forms.DialogResult.No Then
            Globale.glob_DatenSpeichern(False)
        ElseIf antwort = Windows.Forms.DialogResult.Cancel Then
            neuAbbr = True
        End If
        Return neuAbbr
    End Function
End Class
