<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.chkAutoInterface = New System.Windows.Forms.CheckBox()
        Me.cboComPort = New System.Windows.Forms.ComboBox()
        Me.lblSchnittStelle = New System.Windows.Forms.Label()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.btnSpeichern = New System.Windows.Forms.Button()
        Me.lblSpeicherPfad = New System.Windows.Forms.Label()
        Me.txtSpeicherPfad = New System.Windows.Forms.TextBox()
        Me.btnPfadÄndern = New System.Windows.Forms.Button()
        Me.dlgSpeicherPfad = New System.Windows.Forms.FolderBrowserDialog()
        Me.cboDrucker = New System.Windows.Forms.ComboBox()
        Me.lblDrucker = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboGrafikFormat = New System.Windows.Forms.ComboBox()
        Me.picOK = New System.Windows.Forms.PictureBox()
        CType(Me.picOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAutoInterface
        '
        resources.ApplyResources(Me.chkAutoInterface, "chkAutoInterface")
        Me.chkAutoInterface.Name = "chkAutoInterface"
        Me.chkAutoInterface.UseVisualStyleBackColor = True
        '
        'cboComPort
        '
        resources.ApplyResources(Me.cboComPort, "cboComPort")
        Me.cboComPort.FormattingEnabled = True
        Me.cboComPort.Name = "cboComPort"
        '
        'lblSchnittStelle
        '
        resources.ApplyResources(Me.lblSchnittStelle, "lblSchnittStelle")
        Me.lblSchnittStelle.Name = "lblSchnittStelle"
        '
        'btnAbbrechen
        '
        resources.ApplyResources(Me.btnAbbrechen, "btnAbbrechen")
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'btnSpeichern
        '
        resources.ApplyResources(Me.btnSpeichern, "btnSpeichern")
        Me.btnSpeichern.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.UseVisualStyleBackColor = True
        '
        'lblSpeicherPfad
        '
        resources.ApplyResources(Me.lblSpeicherPfad, "lblSpeicherPfad")
        Me.lblSpeicherPfad.Name = "lblSpeicherPfad"
        '
        'txtSpeicherPfad
        '
        resources.ApplyResources(Me.txtSpeicherPfad, "txtSpeicherPfad")
        Me.txtSpeicherPfad.Name = "txtSpeicherPfad"
        '
        'btnPfadÄndern
        '
        resources.ApplyResources(Me.btnPfadÄndern, "btnPfadÄndern")
        Me.btnPfadÄndern.Name = "btnPfadÄndern"
        Me.btnPfadÄndern.UseVisualStyleBackColor = True
        '
        'dlgSpeicherPfad
        '
        resources.ApplyResources(Me.dlgSpeicherPfad, "dlgSpeicherPfad")
        '
        'cboDrucker
        '
        resources.ApplyResources(Me.cboDrucker, "cboDrucker")
        Me.cboDrucker.FormattingEnabled = True
        Me.cboDrucker.Name = "cboDrucker"
        '
        'lblDrucker
        '
        resources.ApplyResources(Me.lblDrucker, "lblDrucker")
        Me.lblDrucker.Name = "lblDrucker"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cboGrafikFormat
        '
        resources.ApplyResources(Me.cboGrafikFormat, "cboGrafikFormat")
        Me.cboGrafikFormat.FormattingEnabled = True
        Me.cboGrafikFormat.Items.AddRange(New Object() {resources.GetString("cboGrafikFormat.Items"), resources.GetString("cboGrafikFormat.Items1"), resources.GetString("cboGrafikFormat.Items2"), resources.GetString("cboGrafikFormat.Items3"), resources.GetString("cboGrafikFormat.Items4"), resources.GetString("cboGrafikFormat.Items5"), resources.GetString("cboGrafikFormat.Items6")})
        Me.cboGrafikFormat.Name = "cboGrafikFormat"
        '
        'picOK
        '
        resources.ApplyResources(Me.picOK, "picOK")
        Me.picOK.Image = My.Resources.Haken
        Me.picOK.Name = "picOK"
        Me.picOK.TabStop = False
        '
        'frmSetup
        '
        Me.AcceptButton = Me.btnSpeichern
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.Controls.Add(Me.picOK)
        Me.Controls.Add(Me.cboGrafikFormat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboDrucker)
        Me.Controls.Add(Me.lblDrucker)
        Me.Controls.Add(Me.lblSpeicherPfad)
        Me.Controls.Add(Me.txtSpeicherPfad)
        Me.Controls.Add(Me.btnPfadÄndern)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnSpeichern)
        Me.Controls.Add(Me.chkAutoInterface)
        Me.Controls.Add(Me.cboComPort)
        Me.Controls.Add(Me.lblSchnittStelle)
        Me.Name = "frmSetup"
        Me.TopMost = True
        CType(Me.picOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAutoInterface As System.Windows.Forms.CheckBox
    Friend WithEvents cboComPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblSchnittStelle As System.Windows.Forms.Label
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents btnSpeichern As System.Windows.Forms.Button
    Friend WithEvents lblSpeicherPfad As System.Windows.Forms.Label
    Friend WithEvents txtSpeicherPfad As System.Windows.Forms.TextBox
    Friend WithEvents btnPfadÄndern As System.Windows.Forms.Button
    Friend WithEvents dlgSpeicherPfad As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cboDrucker As System.Windows.Forms.ComboBox
    Friend WithEvents lblDrucker As System.Windows.Forms.Label
    Friend WithEvents picOK As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboGrafikFormat As ComboBox
End Class
