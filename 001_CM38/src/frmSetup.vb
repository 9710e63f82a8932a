''' <summary>
''' Lets the user choose and store the serial port, storage path, graphics format and printer
''' through My.Settings. Load probes each serial port by opening it, fills the port and printer
''' lists, and only then sets geLaden, so the change handlers ignore values set while the lists are
''' filled and mark geändert only for user edits. Checking the auto box runs AutoComTest on each
''' port in sorted order and keeps the first one whose reply reads as "4". Saving writes all five
''' settings and refreshes the shared speicherPfad, while cancelling asks for confirmation when
''' geändert is set and otherwise closes without writing anything.
''' </summary>
Public Class frmSetup

    Private geändert As Boolean = False 'Wenn Änderungen vorgenommen wurden
    Private geLaden As Boolean = False  'Wird als Freigabe für die Auslösung der Ereignisse beim Laden benötigt
    Private SchnittStelle As String = "" 'Schnittstelle, an der die Radarkanone angeschlossen ist
    Private AnzeigenÄnderung As Boolean = False 'Wenn beim Toggeln Veränderungen in den Einstellungen vorgenommen wurden
    Private exitAbbruch As Boolean = False

    Private Sub frmSetup_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is set when the user declines to discard changes, so it blocks one close
        ' attempt and is then cleared, letting the next attempt through.
        If exitAbbruch Then e.Cancel = True
        If exitAbbruch Then exitAbbruch = False
        Cursor = Cursors.Default
    End Sub

    Private Sub frmSetup_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the help topic with this fixed ID from the help namespace held by frmHintergrund.
        Help.ShowHelp(Me, frmHintergrund.meineHilfe.HelpNamespace,
                      HelpNavigator.TopicId, "1006")
    End Sub

    Private Sub frmSetup_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.AppStarting
        picOK.Visible = False

        'ComPort suchen, an dem das CM38 angeschlossen ist
        cboComPort.Items.Clear()
        ' A port is listed only if it can be opened; ports that are busy or fail to open throw,
        ' the error is swallowed, and IsOpen stays False in Finally. This also leaves ReadTimeout
        ' at 500 ms, which AutoComTest later relies on because it does not set a timeout itself.
        Dim comPorts() As String = System.IO.Ports.SerialPort.GetPortNames()
        Array.Sort(comPorts)
        For Each comPort As String In comPorts
            Try
                With SerialPort1
                    .PortName = comPort
                    .ReadTimeout = 500
                    .Open()
                End With
            Catch ex As Exception
            Finally
                If SerialPort1.IsOpen Then
                    cboComPort.Items.Add(comPort)
                End If
                ' Close runs for every port, so the next iteration and AutoComTest start with a
                ' closed port.
                SerialPort1.Close()
            End Try
        Next
        ' An empty stored port shows the resource placeholder text instead of a blank box.
        cboComPort.Text = IIf(My.Settings.ComPort = "", My.Resources.Auswahl, My.Settings.ComPort)
        cboComPort.Enabled = Not My.Settings.AutoComPort
        chkAutoInterface.Checked = My.Settings.AutoComPort

        txtSpeicherPfad.Text = speicherPfad
        cboGrafikFormat.Text = My.Settings.GrafikFormat
        'Drucker für Liste ermitteln
        cboDrucker.Items.Clear()
        Dim dokument As New System.Drawing.Printing.PrintDocument

        For Each drucker As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cboDrucker.Items.Add(drucker)
            ' A new PrintDocument starts with the system default printer, so StandardDrucker ends
            ' up as the installed printer whose name matches it.
            If dokument.PrinterSettings.PrinterName = drucker Then StandardDrucker = drucker
        Next

        ' Falls back to the default printer when no printer has been stored yet.
        cboDrucker.Text = IIf(IsNothing(My.Settings.Drucker) Or My.Settings.Drucker = "",
                              StandardDrucker, My.Settings.Drucker)

        'freigeben
        geLaden = True
        Cursor = Cursors.Default
    End Sub

    Private Sub cboComPort_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboComPort.SelectedIndexChanged
        ' Ignores the events raised while Load fills the list and while geLaden is cleared on
        ' purpose.
        If Not geLaden Then Exit Sub
        'Veränderungen festhalten
        If sender.SelectedIndex > -1 Then geändert = True
    End Sub

    Private Sub chkAutoInterface_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAutoInterface.CheckedChanged
        cboComPort.Enabled = Not chkAutoInterface.Checked
        ' Any change to the box hides the success mark, because a port found earlier is no longer
        ' confirmed.
        picOK.Visible = False
        If Not geLaden Then Exit Sub
        'Veränderungen festhalten
        geändert = True
        If chkAutoInterface.Checked Then
            ' Saving is blocked while the user is asked and ports are probed, and is enabled again
            ' at the end on every path.
            btnSpeichern.Enabled = False
            Dim antwort As DialogResult = MessageBox.Show(My.Resources.frmSetup_AutoInterfaceFrage1 & vbCrLf & vbCrLf &
                                                          My.Resources.frmSetup_AutoInterfaceFrage2,
                                                          "Auto-Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If antwort = System.Windows.Forms.DialogResult.No Then
                ' Unchecking raises this handler again; with geLaden cleared it only runs the
                ' first two lines, so the Else branch and the change flag are skipped.
                geLaden = False 'nicht ereignisgesteuerte Aufrufe verhindern
                chkAutoInterface.Checked = False
                geLaden = True
            Else
                Cursor = Cursors.AppStarting
                'Automatisch jeden ComPort prüfen
                Dim comPorts() As String = System.IO.Ports.SerialPort.GetPortNames()
                Array.Sort(comPorts)
                SchnittStelle = ""
                For Each comPort As String In comPorts
                    ' Shows the port currently being probed.
                    cboComPort.Text = comPort
                    If AutoComTest(comPort) = "4" Then
                        SchnittStelle = comPort
                        Exit For
                    End If
                Next
                If SchnittStelle = "" Then
                    MessageBox.Show(My.Resources.frmSetup_CMNichtGefundenText,
                                    My.Resources.frmSetup_CMNichtGefundenCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Here geLaden is True, so unchecking re-enters the handler and runs the Else
                    ' branch, which enables the box and resets its text.
                    chkAutoInterface.Checked = False
                    cboComPort.Text = My.Resources.Auswahl
                Else
                    cboComPort.Text = SchnittStelle
                    picOK.Visible = True
                End If
                Cursor = Cursors.Default
            End If
            btnSpeichern.Enabled = True
        Else  'Interface manuell auswählen
            cboComPort.Enabled = True
            cboComPort.Text = My.Resources.Auswahl
        End If
    End Sub

    Private Function AutoComTest(ByVal portName As String) As String
        '///////// aktuellen Wert abfragen ///////////
        Dim Flag As Integer
        ' The 12-byte frame is sent whole because Write uses txmode.Count; byte 11 is never set
        ' and goes out as zero.
        Dim txmode(11) As Byte
        txmode(0) = 40
        txmode(1) = 00
        txmode(2) = 02
        txmode(3) = 01 'Anforderung senden, 2. Byte: Anzahl an übertragenen Daten
        txmode(4) = 29 '1d Initialisierungs-Anforderung
        txmode(5) = 00
        txmode(6) = 00
        txmode(7) = 00
        txmode(8) = 00
        txmode(10) = 41
        '            byte(9) --> XOR-Berechnung
        Flag = 0
        ' The check byte is the XOR of bytes 1 through 8; bytes 0 and 10 are outside it.
        For i As Integer = 1 To 8
            Flag = Flag Xor txmode(i)
        Next
        txmode(9) = Flag
        Dim rxPacket(11) As Byte
        'Senden und Empfangen der Daten
        With SerialPort1
            ' An already open port is not touched and the function falls through to Return
            ' Nothing, which never equals "4".
            If Not .IsOpen Then
                .PortName = portName
                .BaudRate = 4800
                .DataBits = 8
                .Parity = IO.Ports.Parity.None
                .StopBits = IO.Ports.StopBits.One
                Try
                    .Open()
                    .Write(txmode, 0, txmode.Count) 'Senden
                    ' Waits a fixed 500 ms so the reply is in the input buffer before Read runs.
                    Threading.Thread.Sleep(500) 'Pause für Antwort   0,5 oder 3(*100ms)
                    .Read(rxPacket, 0, 10)
                    'Return Dezimalwert übertragen Byte(6-9) (bytes 1-4 = header)
                    ' Reply bytes 5 to 8 are read as a machine-order Int32. For example, 04 00
                    ' 00 00 gives 4.
                    Dim dlg As Integer = BitConverter.ToInt32(rxPacket, 5)
                    Threading.Thread.Sleep(10) 'Pause zur Sicherheit nach Auslesen 10
                    ' The Integer is converted to the String return type, for example 4 becomes
                    ' "4".
                    Return dlg
                Catch ex As Exception
                Finally
                    Try
                        ' Errors from the probe itself are swallowed; only a failure while closing
                        ' is shown to the user.
                        If .IsOpen Then .Close()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End Try
            End If
        End With
        ' Nothing comes back when the port was already open or any step threw.
        Return Nothing
    End Function

    Private Sub btnAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btnAbbrechen.Click
        If geändert Then
            If MessageBox.Show(My.Resources.frmSetup_AbbrechenWarnungText1 & vbCrLf &
                            My.Resources.frmSetup_AbbrechenWarnungText2,
                            My.Resources.frmSetup_AbbrechenWarnungCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) =
                 System.Windows.Forms.DialogResult.No Then
                ' Leaves the form open with the current edits; nothing has been written to
                ' My.Settings at this point.
                exitAbbruch = True
                Exit Sub
            End If
        End If
        'Nichts abspeichern
        Cursor = Cursors.Default
        ' Resets both flags so no further events mark changes while the form closes.
        geändert = False
        geLaden = False
        Me.Close()
    End Sub

    Private Sub btnSpeichern_Click(sender As System.Object, e As System.EventArgs) Handles btnSpeichern.Click
        'Alle Einstellungen abspeichern
        My.Settings.ComPort = cboComPort.Text
        My.Settings.AutoComPort = chkAutoInterface.Checked
        My.Settings.SpeicherPfad = txtSpeicherPfad.Text
        My.Settings.GrafikFormat = cboGrafikFormat.Text
        My.Settings.Drucker = cboDrucker.Text

        ' Nothing is persisted until this call, so cancelling discards all edits.
        My.Settings.Save()

        ' Copies the stored path back into the shared variable that Load reads from.
        speicherPfad = My.Settings.SpeicherPfad
        Cursor = Cursors.Default
        Me.Close()
    End Sub

    Private Sub txtSpeicherPfad_TextChanged(sender As Object, e As System.EventArgs) Handles txtSpeicherPfad.TextChanged
        If Not geLaden Then Exit Sub
        'Veränderungen festhalten
        geändert = True
    End Sub

    Private Sub btnPfadÄndern_Click(sender As Object, e As System.EventArgs) Handles btnPfadÄndern.Click
        If dlgSpeicherPfad.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Setting the text raises TextChanged, which marks the form as changed once loading is
            ' done.
            txtSpeicherPfad.Text = dlgSpeicherPfad.SelectedPath
        End If
    End Sub


    ''' <summary>
    ''' Shared by the printer and graphics-format lists; a selection index of -1 means no item is
    ''' selected and does not count as a change.
    ''' </summary>
    Private Sub cboDrucker_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboDrucker.SelectedIndexChanged, cboGrafikFormat.SelectedIndexChanged
        If Not geLaden Then Exit Sub
        'Veränderungen festhalten
        If sender.SelectedIndex > -1 Then geändert = True
    End Sub

End Class
