' Shows the readings held in shared arrays in a grid and prints them as a paged table. A
' BackgroundWorker reads the data off the UI thread; when it completes, the progress display is
' hidden, menu entries on frmHintergrund are enabled and DatenAnzeigen fills the grid from
' MessDatum, OZwei and Temp for datenSatz records. Printing goes through ÜbersichtDrucken and
' AusDruck, once per page, and the fields k, j and SeitenZähler carry the position between those
' calls. Timer1 moves the progress bar forward until ticker reaches warteSekunden.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Drawing.Printing

Public Class frmÜbersicht

#Region "Form-Variablen, Hilfe und Paint"

    ''' <summary>
    ''' Set only at the end of Load; Paint does nothing until then, so no drawing happens before the
    ''' controls are laid out.
    ''' </summary>
    Dim geladen As Boolean = False

    ''' <summary>
    ''' False while the grid is being filled and True once all rows are in.
    ''' </summary>
    Dim geLesen As Boolean = False
    Dim gesHöhe As Integer = Me.Height
    ''' <summary>
    ''' Page number printed in the footer; it goes up after each page that has a follower and goes
    ''' back to 1 after the last page.
    ''' </summary>
    Dim SeitenZähler As Integer = 1
    ''' <summary>
    ''' Counts rows on the current printed page and is reset to 0 at a page break or after the last
    ''' record.
    ''' </summary>
    Dim j As Integer
    ''' <summary>
    ''' Index of the first record the next AusDruck call prints. A page break sets it past the last
    ''' printed row, and the last page sets it back to 0, so a new print job starts at record 0.
    ''' </summary>
    Public k As Integer = 0

    ''' <summary>
    ''' AusDruck replaces this font many times, and it disposes the old instance before each
    ''' replacement.
    ''' </summary>
    Dim mFont As Font = New Font("Arial", 12)

    ''' <summary>
    ''' Counts Timer1 ticks towards warteSekunden.
    ''' </summary>
    Public ticker As Integer = 0

    'Einstellungen der Hilfedatei
    Private Sub frmÜbersicht_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Help.ShowHelp(Me, frmHintergrund.meineHilfe.HelpNamespace, HelpNavigator.TopicId, "1007") 'Neu mit Hilfe2
    End Sub

    ''' <summary>
    ''' Disables the open menu entries that Load enabled, so they are only available while this form
    ''' is open.
    ''' </summary>
    Private Sub frmÜbersicht_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        frmHintergrund.mnuÖffnen.Enabled = False
        frmHintergrund.tsmnuÖffnen.Enabled = False
    End Sub

    Private Sub frmÜbersicht_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' aufziehen des Fensters, Einstellung der Grafik
        Me.WindowState = FormWindowState.Maximized
        ' Centres the bar, e.g. a form 1920 wide and a bar 400 wide give Left = 960 - 200 = 760.
        ProgressBar1.Left = (Me.Width / 2 - ProgressBar1.Width / 2)
        lblProZehnt.Left = ProgressBar1.Left + 210
        DatenGelesen = False
        pnlGesamt.Left = Me.Width / 2 - pnlGesamt.Width / 2
        lblCM.Left = Me.Width / 2 - lblCM.Width / 2
        lblDateiName.Left = Me.Width / 2 - lblDateiName.Width / 2
        ' Keeps the logo 221 px from the right edge of the maximised form.
        picUELogo.Left = Me.Width - 221

        dgvDaten.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        frmHintergrund.mnuÖffnen.Enabled = True
        frmHintergrund.tsmnuÖffnen.Enabled = True

        geladen = True
    End Sub

    Private Sub frmSetup_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs)
        Help.ShowHelp(Me, frmHintergrund.meineHilfe.HelpNamespace, HelpNavigator.TopicId, "1007") 'Neu mit Hilfe2
    End Sub

    ''' <summary>
    ''' Draws light vertical lines every 5 px and a caption turned by -90 degrees along the left
    ''' edge.
    ''' </summary>
    Private Sub frmÜbersicht_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Grafik
        If Not geladen Then Exit Sub

        Dim h As Integer
        Dim gpen As New Pen(Color.Gainsboro, 1)

        h = 5
        While h < Me.Width
            ' The lines run from -10 to Height + 20 so they cover the full client height.
            e.Graphics.DrawLine(gpen, h, -10, h, Me.Height + 20)
            h += 5
        End While
        gpen.Dispose()

        Dim f As Font = CustomFont.GetInstance(36, FontStyle.Regular)
        Dim stFormat As StringFormat = New StringFormat()
        stFormat.Alignment = StringAlignment.Far

        Dim myString As String
        myString = "Beispiel Sensorik AG"
        e.Graphics.RotateTransform(-90)

        ' After RotateTransform(-90), the world point (x, y) lands at screen point (y, -x). With
        ' lblCM.Top = 110 the anchor (-100, 20) lands at screen (20, 100). Far alignment ends the
        ' text there, so it reads upwards and stops just above lblCM.
        e.Graphics.DrawString(myString, f, Brushes.Snow, (lblCM.Top - 10) * -1, 20, stFormat)
        f.Dispose()
        stFormat.Dispose()
        ' Without the reset, later drawing on this Graphics would stay rotated.
        e.Graphics.ResetTransform()
    End Sub

    Private Sub frmÜbersicht_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' The O key, in either case, opens frmSetup modally; the cursor shows AppStarting until
        ' the dialog closes.
        If e.KeyChar = "O" Or e.KeyChar = "o" Then
            Me.Cursor = Cursors.AppStarting

            frmSetup.ShowDialog()

            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region "Daten einlesen und anzeigen"


    ''' <summary>
    ''' Runs on a worker thread, not the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' hier erfolgt das Lesen der Daten vom CM38 
        glob_DatenLesen()

    End Sub

    ''' <summary>
    ''' Runs after the read has finished. It hides the progress display, calls glob_LowSpeed,
    ''' enables the delete and discard entries and fills the grid. The save entries are enabled only
    ''' after the grid is filled.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Me.Cursor = Cursors.AppStarting
        ProgressBar1.Visible = False
        lblProZehnt.Visible = False

        glob_LowSpeed()

        frmHintergrund.tsmnuLöschen.Enabled = True
        frmHintergrund.tsmnuTabVerwerfen.Enabled = True
        frmHintergrund.mnuLöschen.Enabled = True
        frmHintergrund.mnuTabVerwerfen.Enabled = True

        DatenAnzeigen()

        frmHintergrund.tsmnuSpeichern.Enabled = True
        frmHintergrund.mnuSpeichern.Enabled = True
        frmHintergrund.mnuSpeichernUnter.Enabled = True

        VerbindungsProbleme = False

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' With no records it shows a message, disables the diagram menu and returns. Otherwise it adds
    ''' one row per record.
    ''' </summary>
    Public Sub DatenAnzeigen()
        ' Anzeige der Daten in eine DataGridview

        If datenSatz < 1 Then
            MessageBox.Show(My.Resources.frmÜberSicht_SpLeerT1 & vbNewLine & My.Resources.frmÜberSicht_SpLeerT2, My.Resources.frmÜberSicht_SpLeerC, MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmHintergrund.mnuDiagramm.Enabled = False
            Exit Sub
        End If

        Me.Cursor = Cursors.AppStarting

        Dim R As Integer = 0

        geLesen = False

        lblDateiName.Visible = frmHintergrund.vorhDatei
        lblDateiName.Text = My.Resources.Datei & dateiName

        frmHintergrund.geSpeichert = frmHintergrund.vorhDatei

        For R = 0 To datenSatz - 1
            ' Record 0 shows as "0001". The date uses the short date format "d" and the time uses
            ' the long time format "T". Values are rounded to one decimal, e.g. 20.94 becomes
            ' 20.9.
            Me.dgvDaten.Rows.Add(Format(R + 1, "0000"), Format(MessDatum(R), "d"), Format(MessDatum(R), "T"), Math.Round(OZwei(R), 1) & " %", Math.Round(Temp(R), 1) & "°C")
        Next

        pnlGesamt.Visible = True
        dgvDaten.Visible = True
        frmHintergrund.mnuDrucken.Enabled = True
        frmHintergrund.tsmnuDrucken.Enabled = True
        frmHintergrund.tsmnuDiagramm.Enabled = True
        frmHintergrund.mnuDiagramm.Enabled = True
        frmHintergrund.tsmnuTabVerwerfen.Enabled = True
        frmHintergrund.mnuTabVerwerfen.Enabled = True
        frmHintergrund.geLesen = True

        ' Sizes the panel to fit every row, e.g. 22 px rows times 10 records plus 80 gives 300.
        ' Rows(0) exists because datenSatz is at least 1 here.
        pnlGesamt.Height = dgvDaten.Rows(0).Height * datenSatz + 80

        Me.Cursor = Cursors.Default

        lblCM.Select()

        geLesen = True

    End Sub

    ''' <summary>
    ''' Has the signature of a PrintPage handler and hands the page's Graphics to AusDruck.
    ''' </summary>
    Public Sub ÜbersichtDrucken(ByVal obj As Object, ByVal e As PrintPageEventArgs)
        AusDruck(e.Graphics, e)
    End Sub

    ''' <summary>
    ''' Each call prints one page in millimetres. It starts at record k, draws rows 5 mm apart and
    ''' stops at 250 mm or at the last record.
    ''' </summary>
    Public Sub AusDruck(ByVal g As System.Drawing.Graphics, e As System.Drawing.Printing.PrintPageEventArgs)

        g.PageUnit = Drawing.GraphicsUnit.Millimeter

        Dim stFormat As StringFormat = New StringFormat()
        Dim myBrush As New SolidBrush(Color.Black)
        Dim meinStift As Pen = New Pen(Brushes.Black, 0.25)

        ' -----------------------------------------------------
        ' 'Header beschreiben
        ' -----------------------------------------------------
        Dim myString As String
        Dim myLinie As Integer = 25
        Dim myLinienAbstand As Integer = 5

        mFont.Dispose()
        mFont = New Font("Arial", 12, FontStyle.Bold Or FontStyle.Underline)
        stFormat.Alignment = StringAlignment.Center
        g.DrawString("Daten CM38", mFont, myBrush, 105, 15, stFormat)

        ' -----------------------------------------------------
        ' Daten speziell oder via foreach drucken
        ' -----------------------------------------------------

        Dim x As Short = k
        ' Short holds at most 32767, so a larger datenSatz raises an overflow here.
        Dim Y As Short = datenSatz - 1

        ' The loop starts at k, so each page continues where the previous page stopped.
        For x = x To Y
            ' Druck als For zum Druck über mehrere Seiten
            j += 1

            ' True only for the first row of the page, so the column header is drawn once per page
            ' at 25 mm.
            If x - k = 0 Then
                ' 'Überschrift bescheiben
                e.Graphics.PageUnit = Drawing.GraphicsUnit.Millimeter
                mFont.Dispose()
                mFont = New Font("Arial", 11, FontStyle.Bold)
                myString = "Nr"
                g.DrawString(myString, mFont, myBrush, 64.5, myLinie + 0.5, stFormat)
                myString = "Datum"
                g.DrawString(myString, mFont, myBrush, 82, myLinie + 0.5, stFormat)
                myString = "Zeit"
                g.DrawString(myString, mFont, myBrush, 105, myLinie + 0.5, stFormat)
                myString = "O2"
                g.DrawString(myString, mFont, myBrush, 125, myLinie + 0.5, stFormat)
                myString = "Temp"
                g.DrawString(myString, mFont, myBrush, 145, myLinie + 0.5, stFormat)

                ' '1. Zeile schlisst
                g.DrawLine(meinStift, 60, myLinie, 155, myLinie)
                g.DrawLine(meinStift, 60, myLinie + 5, 155, myLinie + 5)

                '2. Zeile schlisst - betreffende Spalte
                g.DrawLine(meinStift, 60, myLinie, 60, myLinie + 5)
                g.DrawLine(meinStift, 70, myLinie, 70, myLinie + 5)
                g.DrawLine(meinStift, 95, myLinie, 95, myLinie + 5)
                g.DrawLine(meinStift, 115, myLinie, 115, myLinie + 5)
                g.DrawLine(meinStift, 135, myLinie, 135, myLinie + 5)
                g.DrawLine(meinStift, 155, myLinie, 155, myLinie + 5)

            End If
            '2. Zeile
            mFont.Dispose()
            mFont = New Font("Arial", 10, FontStyle.Regular)

            ' The first data row sits at 30 mm, and each later row adds 5 mm.
            myLinie = myLinie + myLinienAbstand
            myLinienAbstand = 5

            stFormat.Alignment = StringAlignment.Center
            myString = Format(x + 1, "0000")
            g.DrawString(myString, mFont, myBrush, 65, myLinie + 0.5, stFormat)
            myString = Format(MessDatum(x), "d")
            g.DrawString(myString, mFont, myBrush, 82, myLinie + 0.5, stFormat)
            myString = Format(MessDatum(x), "T")
            g.DrawString(myString, mFont, myBrush, 105, myLinie + 0.5, stFormat)
            myString = Math.Round(OZwei(x), 1) & " %"
            g.DrawString(myString, mFont, myBrush, 125, myLinie + 0.5, stFormat)
            myString = Math.Round(Temp(x), 1) & "°C"
            g.DrawString(myString, mFont, myBrush, 145, myLinie + 0.5, stFormat)

            ' '1. Zeile schlisst
            g.DrawLine(meinStift, 60, myLinie, 155, myLinie)
            g.DrawLine(meinStift, 60, myLinie + myLinienAbstand, 155, myLinie + myLinienAbstand)

            '2. Zeile schlisst - betreffende Spalte
            g.DrawLine(meinStift, 60, myLinie, 60, myLinie + myLinienAbstand)
            g.DrawLine(meinStift, 70, myLinie, 70, myLinie + myLinienAbstand)
            g.DrawLine(meinStift, 95, myLinie, 95, myLinie + myLinienAbstand)
            g.DrawLine(meinStift, 115, myLinie, 115, myLinie + myLinienAbstand)
            g.DrawLine(meinStift, 135, myLinie, 135, myLinie + myLinienAbstand)
            g.DrawLine(meinStift, 155, myLinie, 155, myLinie + myLinienAbstand)

            ' After n rows myLinie is 25 + 5n, so a page holds 45 rows. With 100 records, the
            ' pages print records 0–44, 45–89 and 90–99.
            If myLinie >= 250 Then
                ' die nächste Seite beginnt mit dem Datensatz nach x
                j = 0
                myLinie = 25
                k = x + 1
                e.HasMorePages = True
                Exit For
            Else
                ' After the last record, k and j go back to 0 and no further page is requested.
                If x = Y Then
                    ' wenn wir zeile > 250 rausgehen - My.index für Drucke klappt dann nicht
                    j = 0
                    k = 0
                    x = 0
                    e.HasMorePages = False
                    Exit For
                End If
            End If
        Next

        ' -----------------------------------------------------
        ' Fusszeile
        ' -----------------------------------------------------
        mFont.Dispose()
        mFont = New Font("Arial", 8)
        myString = Format(Now, "d")
        g.DrawString(myString, mFont, myBrush, 15, 265)

        mFont.Dispose()
        mFont = New Font("Arial", 10)
        stFormat.Alignment = StringAlignment.Center
        myString = "Seite " & SeitenZähler
        g.DrawString(myString, mFont, myBrush, 105, 265, stFormat)

        mFont.Dispose()
        mFont = New Font("Arial", 5)
        stFormat.Alignment = StringAlignment.Far
        myString = "Beispiel Sensorik © " & Year(Now)
        g.DrawString(myString, mFont, myBrush, 195, 265, stFormat)

        If e.HasMorePages Then SeitenZähler += 1
        If e.HasMorePages = False Then SeitenZähler = 1

        ' Leaves mFont as Arial 10 between calls.
        mFont.Dispose()
        mFont = New Font("Arial", 10)
        meinStift.Dispose() : myBrush.Dispose() : stFormat.Dispose()
    End Sub

    Private Sub picUELogo_DoubleClick(sender As Object, e As EventArgs) Handles picUELogo.DoubleClick
        If Control.ModifierKeys = Keys.Control Then
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shows progress as ticker / (warteSekunden / 100). For example, warteSekunden = 40 and ticker
    ''' = 10 give 10 / 0.4 = 25, shown as "25 %".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ticker < warteSekunden Then
            ticker += 1
            ProgressBar1.Value = ticker
            lblProZehnt.Text = CInt(ticker / (warteSekunden / 100)).ToString & " %"
            Timer1.Start()
        End If

        ' Once the count is reached, the timer stops and the progress display is hidden.
        If ticker >= warteSekunden Then
            Timer1.Stop()
            ProgressBar1.Visible = False
            lblProZehnt.Visible = False
        End If
    End Sub
End Class
