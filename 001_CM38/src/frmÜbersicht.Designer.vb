<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmÜbersicht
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmÜbersicht))
        Me.ComPort = New System.IO.Ports.SerialPort(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.dlgSpUnter = New System.Windows.Forms.SaveFileDialog()
        Me.lblCM = New System.Windows.Forms.Label()
        Me.dgvDaten = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblNoData = New System.Windows.Forms.Label()
        Me.pnlGesamt = New System.Windows.Forms.Panel()
        Me.lblProZehnt = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.picUELogo = New System.Windows.Forms.PictureBox()
        Me.lblDateiName = New System.Windows.Forms.Label()
        CType(Me.dgvDaten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGesamt.SuspendLayout()
        CType(Me.picUELogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dlgSpUnter
        '
        resources.ApplyResources(Me.dlgSpUnter, "dlgSpUnter")
        '
        'lblCM
        '
        Me.lblCM.BackColor = System.Drawing.SystemColors.Control
        Me.lblCM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblCM, "lblCM")
        Me.lblCM.Name = "lblCM"
        '
        'dgvDaten
        '
        Me.dgvDaten.AllowUserToAddRows = False
        Me.dgvDaten.AllowUserToDeleteRows = False
        Me.dgvDaten.AllowUserToOrderColumns = True
        Me.dgvDaten.AllowUserToResizeColumns = False
        Me.dgvDaten.AllowUserToResizeRows = False
        Me.dgvDaten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDaten.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        resources.ApplyResources(Me.dgvDaten, "dgvDaten")
        Me.dgvDaten.Name = "dgvDaten"
        Me.dgvDaten.ReadOnly = True
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'lblNoData
        '
        Me.lblNoData.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNoData, "lblNoData")
        Me.lblNoData.Name = "lblNoData"
        '
        'pnlGesamt
        '
        Me.pnlGesamt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGesamt.Controls.Add(Me.dgvDaten)
        Me.pnlGesamt.Controls.Add(Me.lblNoData)
        resources.ApplyResources(Me.pnlGesamt, "pnlGesamt")
        Me.pnlGesamt.Name = "pnlGesamt"
        '
        'lblProZehnt
        '
        Me.lblProZehnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblProZehnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblProZehnt, "lblProZehnt")
        Me.lblProZehnt.Name = "lblProZehnt"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Maximum = 1675
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'picUELogo
        '
        Me.picUELogo.Image = My.Resources.Resources.UE_Logo
        resources.ApplyResources(Me.picUELogo, "picUELogo")
        Me.picUELogo.Name = "picUELogo"
        Me.picUELogo.TabStop = False
        '
        'lblDateiName
        '
        Me.lblDateiName.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDateiName, "lblDateiName")
        Me.lblDateiName.Name = "lblDateiName"
        '
        'frmÜbersicht
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDateiName)
        Me.Controls.Add(Me.lblProZehnt)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.pnlGesamt)
        Me.Controls.Add(Me.lblCM)
        Me.Controls.Add(Me.picUELogo)
        Me.KeyPreview = True
        Me.Name = "frmÜbersicht"
        CType(Me.dgvDaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGesamt.ResumeLayout(False)
        CType(Me.picUELogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picUELogo As PictureBox
    Friend WithEvents ComPort As IO.Ports.SerialPort
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As Timer
    Friend WithEvents dlgSpUnter As SaveFileDialog
    Friend WithEvents lblCM As Label
    Friend WithEvents dgvDaten As DataGridView
    Friend WithEvents lblNoData As Label
    Friend WithEvents pnlGesamt As Panel
    Friend WithEvents lblProZehnt As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblDateiName As Label
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
End Class
