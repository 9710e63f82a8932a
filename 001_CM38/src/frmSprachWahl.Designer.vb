<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSprachWahl
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rbDe = New System.Windows.Forms.RadioButton()
        Me.rbEn = New System.Windows.Forms.RadioButton()
        Me.rbEs = New System.Windows.Forms.RadioButton()
        Me.rbFr = New System.Windows.Forms.RadioButton()
        Me.rbIt = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rbDe
        '
        Me.rbDe.Checked = True
        Me.rbDe.Location = New System.Drawing.Point(24, 16)
        Me.rbDe.Name = "rbDe"
        Me.rbDe.Size = New System.Drawing.Size(160, 24)
        Me.rbDe.TabIndex = 0
        Me.rbDe.TabStop = True
        Me.rbDe.Text = "Deutsch"
        '
        'rbEn
        '
        Me.rbEn.Location = New System.Drawing.Point(24, 44)
        Me.rbEn.Name = "rbEn"
        Me.rbEn.Size = New System.Drawing.Size(160, 24)
        Me.rbEn.TabIndex = 1
        Me.rbEn.Text = "English"
        '
        'rbEs
        '
        Me.rbEs.Location = New System.Drawing.Point(24, 72)
        Me.rbEs.Name = "rbEs"
        Me.rbEs.Size = New System.Drawing.Size(160, 24)
        Me.rbEs.TabIndex = 2
        Me.rbEs.Text = "Español"
        '
        'rbFr
        '
        Me.rbFr.Location = New System.Drawing.Point(24, 100)
        Me.rbFr.Name = "rbFr"
        Me.rbFr.Size = New System.Drawing.Size(160, 24)
        Me.rbFr.TabIndex = 3
        Me.rbFr.Text = "Français"
        '
        'rbIt
        '
        Me.rbIt.Location = New System.Drawing.Point(24, 128)
        Me.rbIt.Name = "rbIt"
        Me.rbIt.Size = New System.Drawing.Size(160, 24)
        Me.rbIt.TabIndex = 4
        Me.rbIt.Text = "Italiano"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(24, 168)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 28)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Location = New System.Drawing.Point(124, 168)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(90, 28)
        Me.btnAbbrechen.TabIndex = 6
        Me.btnAbbrechen.Text = "Abbrechen"
        '
        'frmSprachWahl
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(238, 212)
        Me.Controls.Add(Me.rbDe)
        Me.Controls.Add(Me.rbEn)
        Me.Controls.Add(Me.rbEs)
        Me.Controls.Add(Me.rbFr)
        Me.Controls.Add(Me.rbIt)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSprachWahl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sprache / Language"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbDe As System.Windows.Forms.RadioButton
    Friend WithEvents rbEn As System.Windows.Forms.RadioButton
    Friend WithEvents rbEs As System.Windows.Forms.RadioButton
    Friend WithEvents rbFr As System.Windows.Forms.RadioButton
    Friend WithEvents rbIt As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
End Class
