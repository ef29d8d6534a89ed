<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLokalWebUpdate
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Private WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Private WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Private WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents butRENBEDORUpdate As Infragistics.Win.Misc.UltraButton
    Private WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents lblBitteWarten As System.Windows.Forms.Label
    Private WithEvents butMeldungenLogfile As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblMeldungen As System.Windows.Forms.Label
    Private WithEvents butDetails As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblDetailstatus As System.Windows.Forms.Label
    Friend WithEvents lblGesamtstatus As System.Windows.Forms.Label
    Private WithEvents pgbDetail As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Private WithEvents pgbGesamt As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Private WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Private WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents picAnimation As System.Windows.Forms.PictureBox
    Friend WithEvents chkMD5Inkl As System.Windows.Forms.CheckBox
    Friend WithEvents timBeenden As System.Windows.Forms.Timer
    Private WithEvents butAbbrechen As Infragistics.Win.Misc.UltraButton
    Private WithEvents pgbFile As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents lblFileDownload As System.Windows.Forms.Label
    Private WithEvents dgLizenzen As Infragistics.Win.UltraWinGrid.UltraGrid
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLokalWebUpdate))
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim OptionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pgbFile = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.lblFileDownload = New System.Windows.Forms.Label
        Me.butAbbrechen = New Infragistics.Win.Misc.UltraButton
        Me.chkMD5Inkl = New System.Windows.Forms.CheckBox
        Me.dgLizenzen = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.butDetails = New Infragistics.Win.Misc.UltraButton
        Me.lblDetailstatus = New System.Windows.Forms.Label
        Me.lblGesamtstatus = New System.Windows.Forms.Label
        Me.pgbDetail = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.pgbGesamt = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.lblMeldungen = New System.Windows.Forms.Label
        Me.butMeldungenLogfile = New Infragistics.Win.Misc.UltraButton
        Me.lblBitteWarten = New System.Windows.Forms.Label
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.picAnimation = New System.Windows.Forms.PictureBox
        Me.butRENBEDORUpdate = New Infragistics.Win.Misc.UltraButton
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.timBeenden = New System.Windows.Forms.Timer(Me.components)
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAnimation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.pgbFile)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFileDownload)
        Me.UltraTabPageControl2.Controls.Add(Me.butAbbrechen)
        Me.UltraTabPageControl2.Controls.Add(Me.chkMD5Inkl)
        Me.UltraTabPageControl2.Controls.Add(Me.dgLizenzen)
        Me.UltraTabPageControl2.Controls.Add(Me.butDetails)
        Me.UltraTabPageControl2.Controls.Add(Me.lblDetailstatus)
        Me.UltraTabPageControl2.Controls.Add(Me.lblGesamtstatus)
        Me.UltraTabPageControl2.Controls.Add(Me.pgbDetail)
        Me.UltraTabPageControl2.Controls.Add(Me.pgbGesamt)
        Me.UltraTabPageControl2.Controls.Add(Me.lblMeldungen)
        Me.UltraTabPageControl2.Controls.Add(Me.butMeldungenLogfile)
        Me.UltraTabPageControl2.Controls.Add(Me.lblBitteWarten)
        Me.UltraTabPageControl2.Controls.Add(Me.txtLog)
        Me.UltraTabPageControl2.Controls.Add(Me.picAnimation)
        Me.UltraTabPageControl2.Controls.Add(Me.butRENBEDORUpdate)
        Me.UltraTabPageControl2.Controls.Add(Me.butBeenden)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(711, 714)
        '
        'pgbFile
        '
        Me.pgbFile.Location = New System.Drawing.Point(118, 74)
        Me.pgbFile.Name = "pgbFile"
        Me.pgbFile.Size = New System.Drawing.Size(570, 23)
        Me.pgbFile.TabIndex = 343
        Me.pgbFile.Text = "Seite [Completed] von [Range] Seiten eingelesen"
        '
        'lblFileDownload
        '
        Me.lblFileDownload.BackColor = System.Drawing.Color.Transparent
        Me.lblFileDownload.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileDownload.Location = New System.Drawing.Point(8, 81)
        Me.lblFileDownload.Name = "lblFileDownload"
        Me.lblFileDownload.Size = New System.Drawing.Size(104, 16)
        Me.lblFileDownload.TabIndex = 344
        Me.lblFileDownload.Text = "Datei-Download:"
        Me.lblFileDownload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butAbbrechen
        '
        Appearance1.Image = Global.FenriZo.My.Resources.Resources.picDelete24
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butAbbrechen.Appearance = Appearance1
        Me.butAbbrechen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAbbrechen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAbbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAbbrechen.Location = New System.Drawing.Point(598, 670)
        Me.butAbbrechen.Name = "butAbbrechen"
        Me.butAbbrechen.ShowFocusRect = False
        Me.butAbbrechen.Size = New System.Drawing.Size(90, 40)
        Me.butAbbrechen.TabIndex = 340
        Me.butAbbrechen.TabStop = False
        Me.butAbbrechen.Text = "Abbrechen"
        Me.butAbbrechen.Visible = False
        '
        'chkMD5Inkl
        '
        Me.chkMD5Inkl.BackColor = System.Drawing.Color.Transparent
        Me.chkMD5Inkl.Checked = True
        Me.chkMD5Inkl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMD5Inkl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMD5Inkl.ForeColor = System.Drawing.Color.Black
        Me.chkMD5Inkl.Location = New System.Drawing.Point(19, 269)
        Me.chkMD5Inkl.Name = "chkMD5Inkl"
        Me.chkMD5Inkl.Size = New System.Drawing.Size(664, 24)
        Me.chkMD5Inkl.TabIndex = 339
        Me.chkMD5Inkl.TabStop = False
        Me.chkMD5Inkl.Text = "inkl. Überprüfung der lokalen aktuellen Dateien (verlängert die Updatedauer, erhöh" & _
            "t die Datenqualität)"
        Me.chkMD5Inkl.UseVisualStyleBackColor = False
        '
        'dgLizenzen
        '
        Me.dgLizenzen.DisplayLayout.InterBandSpacing = 10
        Me.dgLizenzen.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgLizenzen.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgLizenzen.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgLizenzen.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgLizenzen.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgLizenzen.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgLizenzen.DisplayLayout.UseFixedHeaders = True
        Me.dgLizenzen.Location = New System.Drawing.Point(16, 161)
        Me.dgLizenzen.Name = "dgLizenzen"
        Me.dgLizenzen.Size = New System.Drawing.Size(672, 103)
        Me.dgLizenzen.TabIndex = 337
        '
        'butDetails
        '
        Appearance9.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance9.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance9.TextHAlignAsString = "Center"
        Appearance9.TextVAlignAsString = "Middle"
        Me.butDetails.Appearance = Appearance9
        Me.butDetails.BackColorInternal = System.Drawing.Color.Transparent
        Me.butDetails.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.butDetails.ImageSize = New System.Drawing.Size(24, 24)
        Me.butDetails.Location = New System.Drawing.Point(576, 122)
        Me.butDetails.Name = "butDetails"
        Me.butDetails.ShowFocusRect = False
        Me.butDetails.Size = New System.Drawing.Size(112, 32)
        Me.butDetails.TabIndex = 335
        Me.butDetails.TabStop = False
        Me.butDetails.Text = "Details anzeigen"
        '
        'lblDetailstatus
        '
        Me.lblDetailstatus.BackColor = System.Drawing.Color.Transparent
        Me.lblDetailstatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetailstatus.Location = New System.Drawing.Point(8, 52)
        Me.lblDetailstatus.Name = "lblDetailstatus"
        Me.lblDetailstatus.Size = New System.Drawing.Size(104, 16)
        Me.lblDetailstatus.TabIndex = 334
        Me.lblDetailstatus.Text = "Detailstatus:"
        Me.lblDetailstatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGesamtstatus
        '
        Me.lblGesamtstatus.BackColor = System.Drawing.Color.Transparent
        Me.lblGesamtstatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesamtstatus.Location = New System.Drawing.Point(8, 23)
        Me.lblGesamtstatus.Name = "lblGesamtstatus"
        Me.lblGesamtstatus.Size = New System.Drawing.Size(104, 16)
        Me.lblGesamtstatus.TabIndex = 333
        Me.lblGesamtstatus.Text = "Gesamtstatus:"
        Me.lblGesamtstatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pgbDetail
        '
        Me.pgbDetail.Location = New System.Drawing.Point(118, 45)
        Me.pgbDetail.Name = "pgbDetail"
        Me.pgbDetail.Size = New System.Drawing.Size(570, 23)
        Me.pgbDetail.TabIndex = 332
        Me.pgbDetail.Text = "Seite [Completed] von [Range] Seiten eingelesen"
        '
        'pgbGesamt
        '
        Appearance2.FontData.BoldAsString = "True"
        Me.pgbGesamt.FillAppearance = Appearance2
        Me.pgbGesamt.Location = New System.Drawing.Point(118, 16)
        Me.pgbGesamt.Maximum = 5
        Me.pgbGesamt.Name = "pgbGesamt"
        Me.pgbGesamt.Size = New System.Drawing.Size(570, 23)
        Me.pgbGesamt.Step = 1
        Me.pgbGesamt.TabIndex = 331
        Me.pgbGesamt.Text = "Seite [Completed] von [Range] Seiten eingelesen"
        Me.pgbGesamt.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblMeldungen
        '
        Me.lblMeldungen.BackColor = System.Drawing.Color.Transparent
        Me.lblMeldungen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeldungen.Location = New System.Drawing.Point(16, 315)
        Me.lblMeldungen.Name = "lblMeldungen"
        Me.lblMeldungen.Size = New System.Drawing.Size(96, 16)
        Me.lblMeldungen.TabIndex = 324
        Me.lblMeldungen.Text = "Meldungen:"
        Me.lblMeldungen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butMeldungenLogfile
        '
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextVAlignAsString = "Middle"
        Me.butMeldungenLogfile.Appearance = Appearance3
        Me.butMeldungenLogfile.BackColorInternal = System.Drawing.Color.Transparent
        Me.butMeldungenLogfile.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butMeldungenLogfile.ImageSize = New System.Drawing.Size(24, 24)
        Me.butMeldungenLogfile.Location = New System.Drawing.Point(576, 299)
        Me.butMeldungenLogfile.Name = "butMeldungenLogfile"
        Me.butMeldungenLogfile.ShowFocusRect = False
        Me.butMeldungenLogfile.Size = New System.Drawing.Size(112, 32)
        Me.butMeldungenLogfile.TabIndex = 323
        Me.butMeldungenLogfile.TabStop = False
        Me.butMeldungenLogfile.Text = "Meldungen in Logfile speichern"
        '
        'lblBitteWarten
        '
        Me.lblBitteWarten.BackColor = System.Drawing.Color.Transparent
        Me.lblBitteWarten.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBitteWarten.ForeColor = System.Drawing.Color.Red
        Me.lblBitteWarten.Location = New System.Drawing.Point(24, 651)
        Me.lblBitteWarten.Name = "lblBitteWarten"
        Me.lblBitteWarten.Size = New System.Drawing.Size(472, 24)
        Me.lblBitteWarten.TabIndex = 322
        Me.lblBitteWarten.Text = "Update wird ausgeführt, bitte warten!"
        Me.lblBitteWarten.Visible = False
        '
        'txtLog
        '
        Me.txtLog.BackColor = System.Drawing.SystemColors.Window
        Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.Location = New System.Drawing.Point(16, 339)
        Me.txtLog.MaxLength = 500000
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(672, 288)
        Me.txtLog.TabIndex = 321
        '
        'picAnimation
        '
        Me.picAnimation.BackColor = System.Drawing.Color.Transparent
        Me.picAnimation.Image = CType(resources.GetObject("picAnimation.Image"), System.Drawing.Image)
        Me.picAnimation.Location = New System.Drawing.Point(299, 115)
        Me.picAnimation.Name = "picAnimation"
        Me.picAnimation.Size = New System.Drawing.Size(150, 40)
        Me.picAnimation.TabIndex = 336
        Me.picAnimation.TabStop = False
        Me.picAnimation.Visible = False
        '
        'butRENBEDORUpdate
        '
        Appearance4.Image = Global.FenriZo.My.Resources.Resources.picRefreshUpdate32
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.butRENBEDORUpdate.Appearance = Appearance4
        Me.butRENBEDORUpdate.BackColorInternal = System.Drawing.Color.Transparent
        Me.butRENBEDORUpdate.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butRENBEDORUpdate.ImageSize = New System.Drawing.Size(32, 32)
        Me.butRENBEDORUpdate.Location = New System.Drawing.Point(496, 642)
        Me.butRENBEDORUpdate.Name = "butRENBEDORUpdate"
        Me.butRENBEDORUpdate.ShowFocusRect = False
        Me.butRENBEDORUpdate.Size = New System.Drawing.Size(96, 40)
        Me.butRENBEDORUpdate.TabIndex = 9
        Me.butRENBEDORUpdate.TabStop = False
        Me.butRENBEDORUpdate.Text = "RENBEDOR Update"
        '
        'butBeenden
        '
        Appearance5.Image = Global.FenriZo.My.Resources.Resources.picCloseWindow24
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.butBeenden.Appearance = Appearance5
        Me.butBeenden.BackColorInternal = System.Drawing.Color.Transparent
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.ImageSize = New System.Drawing.Size(24, 24)
        Me.butBeenden.Location = New System.Drawing.Point(598, 642)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(90, 40)
        Me.butBeenden.TabIndex = 10
        Me.butBeenden.TabStop = False
        Me.butBeenden.Text = "Beenden"
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(8, 32)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.butRENBEDORUpdate, Me.butBeenden})
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.ShowToolTips = False
        Me.UltraTabControl1.Size = New System.Drawing.Size(713, 737)
        Me.UltraTabControl1.TabIndex = 344
        Me.UltraTabControl1.TabPageMargins.Left = 0
        UltraTab1.TabPage = Me.UltraTabPageControl2
        UltraTab1.Text = "Web Update Lokal"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butRENBEDORUpdate)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butBeenden)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(711, 714)
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(729, 32)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 769)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(729, 8)
        Me._MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Left
        '
        Me._MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 32)
        Me._MainForm_Toolbars_Dock_Area_Left.Name = "_MainForm_Toolbars_Dock_Area_Left"
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 737)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(721, 32)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 737)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'timBeenden
        '
        Me.timBeenden.Interval = 1000
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.LockToolbars = True
        Me.MainUltraToolbarsManager.MenuAnimationStyle = Infragistics.Win.UltraWinToolbars.MenuAnimationStyle.Slide
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet4)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.SettingsKey = "frmLokalWebUpdate.MainUltraToolbarsManager"
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        Me.MainUltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        'frmLokalWebUpdate
        '
        Me.ClientSize = New System.Drawing.Size(729, 777)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmLokalWebUpdate"
        Me.Text = "RENBEDOR Reader Web Update"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAnimation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
