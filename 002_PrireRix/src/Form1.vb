''' <summary>
''' Reads a program path, a display name and a language code from the command line, then shows a
''' localized wait message and counts down from 5 with Timer1. When the count reaches zero, the Tick
''' handler starts the program at that path and closes the form. If the start throws, it first shows
''' the failure text.
''' </summary>
Public Class Form1

    ' Als Übergabeparameter lesen wir den Start- und den Namen der Anwendung. Beide Parameter geben wir in die labels aus
    ' Dann feuren wir die Uhr und zählen von 5 runter
    Dim zähler As Short = 5
    Dim extPfad As String
    Dim extName As String

    ' Im Fehlerfall entscheiden wir anhand der Sprachkennung die Fehlermeldung
    Dim s3 As String = " konnte nicht automatisch neu gestartet werden. Bitte starten Sie die Anwendung manuell."

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Lesen der Übergabeparameter
        Dim s() As String = System.Environment.GetCommandLineArgs()

        ' Element 0 is this executable itself, so fewer than two entries means no target path;
        ' Load then returns before starting the timer, and the form stays open with no countdown.
        If s.Length < 2 Then
            Exit Sub
        End If

        'c:\install\0picasa\picasa.exe
        extPfad = s(1)

        'Name des zu startenden Programms
        extName = If(s.Length > 2, s(2), "")

        'Sprachkennung
        Dim extSprache = If(s.Length > 3, s(3), "")

        Dim s1 As String = "Bitte haben Sie einen Moment Geduld, "
        Dim s2 As String = " wird in wenigen Sekunden neu gestartet."

        ' Any other code, including the empty default, keeps the German texts.
        Select Case extSprache
            Case "en"
                s1 = "Please wait a moment, "
                s2 = " will be startet annew."
                s3 = " could not be started automatically. Please start the application manually."
            Case "es"
                s1 = "Please wait a moment, "
                s2 = " will be startet annew."
                s3 = " could not be started automatically. Please start the application manually."
            Case "fr"
                s1 = "Please wait a moment, "
                s2 = " will be startet annew."
                s3 = " could not be started automatically. Please start the application manually."
            Case "it"
                s1 = "Please wait a moment, "
                s2 = " will be startet annew."
                s3 = " could not be started automatically. Please start the application manually."

        End Select

        lblZeit.Text = zähler

        lblBitteWarten.Text = s1 + extName + s2

        lblZeit.BringToFront()

        Timer1.Start()

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Starting at 5, the counter reaches 0 on the fifth tick.
        zähler -= 1
        lblZeit.Text = zähler
        lblZeit.BringToFront()

        If zähler = 0 Then
            ' Stopping first keeps further ticks from counting below zero while the start runs.
            Timer1.Stop()
            Try
                Dim myProcess As New Process()

                myProcess.StartInfo.FileName = extPfad
                myProcess.Start()

            Catch ex As Exception
                MessageBox.Show(extName + s3)
            Finally
                ' Runs whether or not the start succeeded; after a failure this happens only once
                ' the modal message box is dismissed.
                Me.Close()
            End Try


        End If

    End Sub
End Class
