<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHintergrund
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHintergrund))
        Me.tsmnuHaupt = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmnuÖffnen = New System.Windows.Forms.ToolStripButton()
        Me.tsmnuSpeichern = New System.Windows.Forms.ToolStripButton()
        Me.tsmnuDrucken = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmnuLesen = New System.Windows.Forms.ToolStripButton()
        Me.tsmnuLöschen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmnuTabVerwerfen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmnuDiagramm = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmnuUhrStellen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDe = New System.Windows.Forms.ToolStripButton()
        Me.tsmEn = New System.Windows.Forms.ToolStripButton()
        Me.tsmEs = New System.Windows.Forms.ToolStripButton()
        Me.tsmFr = New System.Windows.Forms.ToolStripButton()
        Me.tsmIt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HilfeToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHaupt = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuÖffnen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSpeichern = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeichernUnter = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDrucken = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLesen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLöschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTabVerwerfen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDiagramm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUhrStellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSprache = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSDe = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSEn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSEs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSFr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSIt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHInhalt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHSuchen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.meineHilfe = New System.Windows.Forms.HelpProvider()
        Me.dlgDateiPfad = New System.Windows.Forms.OpenFileDialog()
        Me.tsmnuHaupt.SuspendLayout()
        Me.mnuHaupt.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsmnuHaupt
        '
        resources.ApplyResources(Me.tsmnuHaupt, "tsmnuHaupt")
        Me.tsmnuHaupt.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.meineHilfe.SetHelpKeyword(Me.tsmnuHaupt, resources.GetString("tsmnuHaupt.HelpKeyword"))
        Me.meineHilfe.SetHelpNavigator(Me.tsmnuHaupt, CType(resources.GetObject("tsmnuHaupt.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.meineHilfe.SetHelpString(Me.tsmnuHaupt, resources.GetString("tsmnuHaupt.HelpString"))
        Me.tsmnuHaupt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.tsmnuÖffnen, Me.tsmnuSpeichern, Me.tsmnuDrucken, Me.toolStripSeparator, Me.tsmnuLesen, Me.tsmnuLöschen, Me.ToolStripSeparator8, Me.tsmnuTabVerwerfen, Me.ToolStripSeparator6, Me.tsmnuDiagramm, Me.ToolStripSeparator10, Me.tsmnuUhrStellen, Me.ToolStripSeparator14, Me.tsmDe, Me.tsmEn, Me.tsmEs, Me.tsmFr, Me.tsmIt, Me.ToolStripSeparator1, Me.HilfeToolStripButton, Me.ToolStripSeparator12})
        Me.tsmnuHaupt.Name = "tsmnuHaupt"
        Me.meineHilfe.SetShowHelp(Me.tsmnuHaupt, CType(resources.GetObject("tsmnuHaupt.ShowHelp"), Boolean))
        '
        'ToolStripSeparator5
        '
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'tsmnuÖffnen
        '
        resources.ApplyResources(Me.tsmnuÖffnen, "tsmnuÖffnen")
        Me.tsmnuÖffnen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuÖffnen.Name = "tsmnuÖffnen"
        '
        'tsmnuSpeichern
        '
        resources.ApplyResources(Me.tsmnuSpeichern, "tsmnuSpeichern")
        Me.tsmnuSpeichern.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuSpeichern.Name = "tsmnuSpeichern"
        '
        'tsmnuDrucken
        '
        resources.ApplyResources(Me.tsmnuDrucken, "tsmnuDrucken")
        Me.tsmnuDrucken.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuDrucken.Name = "tsmnuDrucken"
        '
        'toolStripSeparator
        '
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        Me.toolStripSeparator.Name = "toolStripSeparator"
        '
        'tsmnuLesen
        '
        resources.ApplyResources(Me.tsmnuLesen, "tsmnuLesen")
        Me.tsmnuLesen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuLesen.Image = My.Resources.table_refresh
        Me.tsmnuLesen.Name = "tsmnuLesen"
        '
        'tsmnuLöschen
        '
        resources.ApplyResources(Me.tsmnuLöschen, "tsmnuLöschen")
        Me.tsmnuLöschen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuLöschen.Image = My.Resources.table_delete
        Me.tsmnuLöschen.Name = "tsmnuLöschen"
        '
        'ToolStripSeparator8
        '
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'tsmnuTabVerwerfen
        '
        resources.ApplyResources(Me.tsmnuTabVerwerfen, "tsmnuTabVerwerfen")
        Me.tsmnuTabVerwerfen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuTabVerwerfen.Image = My.Resources.table_row_delete
        Me.tsmnuTabVerwerfen.Name = "tsmnuTabVerwerfen"
        '
        'ToolStripSeparator6
        '
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'tsmnuDiagramm
        '
        resources.ApplyResources(Me.tsmnuDiagramm, "tsmnuDiagramm")
        Me.tsmnuDiagramm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuDiagramm.Image = My.Resources.chart_line
        Me.tsmnuDiagramm.Name = "tsmnuDiagramm"
        '
        'ToolStripSeparator10
        '
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'tsmnuUhrStellen
        '
        resources.ApplyResources(Me.tsmnuUhrStellen, "tsmnuUhrStellen")
        Me.tsmnuUhrStellen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmnuUhrStellen.Image = My.Resources.clock__pencil
        Me.tsmnuUhrStellen.Name = "tsmnuUhrStellen"
        '
        'ToolStripSeparator14
        '
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'tsmDe
        '
        resources.ApplyResources(Me.tsmDe, "tsmDe")
        Me.tsmDe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmDe.Image = My.Resources.de
        Me.tsmDe.Name = "tsmDe"
        '
        'tsmEn
        '
        resources.ApplyResources(Me.tsmEn, "tsmEn")
        Me.tsmEn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmEn.Image = My.Resources.en
        Me.tsmEn.Name = "tsmEn"
        '
        'tsmEs
        '
        resources.ApplyResources(Me.tsmEs, "tsmEs")
        Me.tsmEs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmEs.Image = My.Resources.es
        Me.tsmEs.Name = "tsmEs"
        '
        'tsmFr
        '
        resources.ApplyResources(Me.tsmFr, "tsmFr")
        Me.tsmFr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmFr.Image = My.Resources.fr
        Me.tsmFr.Name = "tsmFr"
        '
        'tsmIt
        '
        resources.ApplyResources(Me.tsmIt, "tsmIt")
        Me.tsmIt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmIt.Image = My.Resources.it
        Me.tsmIt.Name = "tsmIt"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'HilfeToolStripButton
        '
        resources.ApplyResources(Me.HilfeToolStripButton, "HilfeToolStripButton")
        Me.HilfeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HilfeToolStripButton.Name = "HilfeToolStripButton"
        '
        'ToolStripSeparator12
        '
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'mnuHaupt
        '
        resources.ApplyResources(Me.mnuHaupt, "mnuHaupt")
        Me.meineHilfe.SetHelpKeyword(Me.mnuHaupt, resources.GetString("mnuHaupt.HelpKeyword"))
        Me.meineHilfe.SetHelpNavigator(Me.mnuHaupt, CType(resources.GetObject("mnuHaupt.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.meineHilfe.SetHelpString(Me.mnuHaupt, resources.GetString("mnuHaupt.HelpString"))
        Me.mnuHaupt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ToolStripMenuItem1, Me.ExtrasToolStripMenuItem, Me.mnuSprache, Me.mnuHilfe})
        Me.mnuHaupt.Name = "mnuHaupt"
        Me.meineHilfe.SetShowHelp(Me.mnuHaupt, CType(resources.GetObject("mnuHaupt.ShowHelp"), Boolean))
        '
        'DateiToolStripMenuItem
        '
        resources.ApplyResources(Me.DateiToolStripMenuItem, "DateiToolStripMenuItem")
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuÖffnen, Me.toolStripSeparator2, Me.mnuSpeichern, Me.mnuSpeichernUnter, Me.toolStripSeparator3, Me.mnuDrucken, Me.toolStripSeparator4, Me.mnuBeenden})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        '
        'mnuÖffnen
        '
        resources.ApplyResources(Me.mnuÖffnen, "mnuÖffnen")
        Me.mnuÖffnen.Name = "mnuÖffnen"
        '
        'toolStripSeparator2
        '
        resources.ApplyResources(Me.toolStripSeparator2, "toolStripSeparator2")
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        '
        'mnuSpeichern
        '
        resources.ApplyResources(Me.mnuSpeichern, "mnuSpeichern")
        Me.mnuSpeichern.Name = "mnuSpeichern"
        '
        'mnuSpeichernUnter
        '
        resources.ApplyResources(Me.mnuSpeichernUnter, "mnuSpeichernUnter")
        Me.mnuSpeichernUnter.Name = "mnuSpeichernUnter"
        '
        'toolStripSeparator3
        '
        resources.ApplyResources(Me.toolStripSeparator3, "toolStripSeparator3")
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        '
        'mnuDrucken
        '
        resources.ApplyResources(Me.mnuDrucken, "mnuDrucken")
        Me.mnuDrucken.Name = "mnuDrucken"
        '
        'toolStripSeparator4
        '
        resources.ApplyResources(Me.toolStripSeparator4, "toolStripSeparator4")
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        '
        'mnuBeenden
        '
        resources.ApplyResources(Me.mnuBeenden, "mnuBeenden")
        Me.mnuBeenden.Name = "mnuBeenden"
        '
        'ToolStripMenuItem1
        '
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLesen, Me.mnuLöschen, Me.ToolStripSeparator9, Me.mnuTabVerwerfen, Me.ToolStripSeparator11, Me.mnuDiagramm, Me.ToolStripSeparator13, Me.mnuUhrStellen})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'mnuLesen
        '
        resources.ApplyResources(Me.mnuLesen, "mnuLesen")
        Me.mnuLesen.Image = My.Resources.table_refresh
        Me.mnuLesen.Name = "mnuLesen"
        '
        'mnuLöschen
        '
        resources.ApplyResources(Me.mnuLöschen, "mnuLöschen")
        Me.mnuLöschen.Image = My.Resources.table_delete
        Me.mnuLöschen.Name = "mnuLöschen"
        '
        'ToolStripSeparator9
        '
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'mnuTabVerwerfen
        '
        resources.ApplyResources(Me.mnuTabVerwerfen, "mnuTabVerwerfen")
        Me.mnuTabVerwerfen.Image = My.Resources.table_row_delete
        Me.mnuTabVerwerfen.Name = "mnuTabVerwerfen"
        '
        'ToolStripSeparator11
        '
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'mnuDiagramm
        '
        resources.ApplyResources(Me.mnuDiagramm, "mnuDiagramm")
        Me.mnuDiagramm.Image = My.Resources.chart_line
        Me.mnuDiagramm.Name = "mnuDiagramm"
        '
        'ToolStripSeparator13
        '
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'mnuUhrStellen
        '
        resources.ApplyResources(Me.mnuUhrStellen, "mnuUhrStellen")
        Me.mnuUhrStellen.Image = My.Resources.clock__pencil
        Me.mnuUhrStellen.Name = "mnuUhrStellen"
        '
        'ExtrasToolStripMenuItem
        '
        resources.ApplyResources(Me.ExtrasToolStripMenuItem, "ExtrasToolStripMenuItem")
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionen})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        '
        'mnuOptionen
        '
        resources.ApplyResources(Me.mnuOptionen, "mnuOptionen")
        Me.mnuOptionen.Name = "mnuOptionen"
        '
        'mnuSprache
        '
        resources.ApplyResources(Me.mnuSprache, "mnuSprache")
        Me.mnuSprache.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSDe, Me.mnuSEn, Me.mnuSEs, Me.mnuSFr, Me.mnuSIt})
        Me.mnuSprache.Name = "mnuSprache"
        '
        'mnuSDe
        '
        resources.ApplyResources(Me.mnuSDe, "mnuSDe")
        Me.mnuSDe.Name = "mnuSDe"
        '
        'mnuSEn
        '
        resources.ApplyResources(Me.mnuSEn, "mnuSEn")
        Me.mnuSEn.Name = "mnuSEn"
        '
        'mnuSEs
        '
        resources.ApplyResources(Me.mnuSEs, "mnuSEs")
        Me.mnuSEs.Name = "mnuSEs"
        '
        'mnuSFr
        '
        resources.ApplyResources(Me.mnuSFr, "mnuSFr")
        Me.mnuSFr.Name = "mnuSFr"
        '
        'mnuSIt
        '
        resources.ApplyResources(Me.mnuSIt, "mnuSIt")
        Me.mnuSIt.Name = "mnuSIt"
        '
        'mnuHilfe
        '
        resources.ApplyResources(Me.mnuHilfe, "mnuHilfe")
        Me.mnuHilfe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHInhalt, Me.mnuHIndex, Me.mnuHSuchen, Me.toolStripSeparator7, Me.mnuHInfo})
        Me.mnuHilfe.Name = "mnuHilfe"
        '
        'mnuHInhalt
        '
        resources.ApplyResources(Me.mnuHInhalt, "mnuHInhalt")
        Me.mnuHInhalt.Name = "mnuHInhalt"
        '
        'mnuHIndex
        '
        resources.ApplyResources(Me.mnuHIndex, "mnuHIndex")
        Me.mnuHIndex.Name = "mnuHIndex"
        '
        'mnuHSuchen
        '
        resources.ApplyResources(Me.mnuHSuchen, "mnuHSuchen")
        Me.mnuHSuchen.Name = "mnuHSuchen"
        '
        'toolStripSeparator7
        '
        resources.ApplyResources(Me.toolStripSeparator7, "toolStripSeparator7")
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        '
        'mnuHInfo
        '
        resources.ApplyResources(Me.mnuHInfo, "mnuHInfo")
        Me.mnuHInfo.Name = "mnuHInfo"
        '
        'meineHilfe
        '
        resources.ApplyResources(Me.meineHilfe, "meineHilfe")
        '
        'dlgDateiPfad
        '
        resources.ApplyResources(Me.dlgDateiPfad, "dlgDateiPfad")
        '
        'frmHintergrund
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tsmnuHaupt)
        Me.Controls.Add(Me.mnuHaupt)
        Me.meineHilfe.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.meineHilfe.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.meineHilfe.SetHelpString(Me, resources.GetString("$this.HelpString"))
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnuHaupt
        Me.Name = "frmHintergrund"
        Me.meineHilfe.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tsmnuHaupt.ResumeLayout(False)
        Me.tsmnuHaupt.PerformLayout()
        Me.mnuHaupt.ResumeLayout(False)
        Me.mnuHaupt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsmnuHaupt As System.Windows.Forms.ToolStrip
    Friend WithEvents tsmnuÖffnen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmnuSpeichern As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmnuDrucken As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HilfeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHaupt As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuÖffnen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSpeichern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSpeichernUnter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHInhalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHSuchen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents meineHilfe As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuSprache As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSDe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSEn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSEs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSFr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSIt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDe As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmEn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmFr As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmEs As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmIt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dlgDateiPfad As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLesen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLöschen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmnuLesen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmnuLöschen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmnuTabVerwerfen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTabVerwerfen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmnuDiagramm As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDiagramm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmnuUhrStellen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUhrStellen As System.Windows.Forms.ToolStripMenuItem
End Class
