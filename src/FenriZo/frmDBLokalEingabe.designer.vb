<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBLokalEingabe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBLokalEingabe))
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label3 = New System.Windows.Forms.Label
        Me.butProxy = New Infragistics.Win.Misc.UltraButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpStartzeit = New System.Windows.Forms.DateTimePicker
        Me.butLizenzEdit = New Infragistics.Win.Misc.UltraButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.butPfadSuchen = New Infragistics.Win.Misc.UltraButton
        Me.lblLokaleDB = New System.Windows.Forms.Label
        Me.lblBezeichnung = New System.Windows.Forms.Label
        Me.txtPfad = New System.Windows.Forms.TextBox
        Me.dgLizenzen = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.butSchreiben = New Infragistics.Win.Misc.UltraButton
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton
        Me.butLizenzDelete = New Infragistics.Win.Misc.UltraButton
        Me.butLizenzNeu = New Infragistics.Win.Misc.UltraButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Label3)
        Me.UltraTabPageControl2.Controls.Add(Me.butProxy)
        Me.UltraTabPageControl2.Controls.Add(Me.Label2)
        Me.UltraTabPageControl2.Controls.Add(Me.dtpStartzeit)
        Me.UltraTabPageControl2.Controls.Add(Me.butLizenzEdit)
        Me.UltraTabPageControl2.Controls.Add(Me.Label1)
        Me.UltraTabPageControl2.Controls.Add(Me.butPfadSuchen)
        Me.UltraTabPageControl2.Controls.Add(Me.lblLokaleDB)
        Me.UltraTabPageControl2.Controls.Add(Me.lblBezeichnung)
        Me.UltraTabPageControl2.Controls.Add(Me.txtPfad)
        Me.UltraTabPageControl2.Controls.Add(Me.dgLizenzen)
        Me.UltraTabPageControl2.Controls.Add(Me.butSchreiben)
        Me.UltraTabPageControl2.Controls.Add(Me.butBeenden)
        Me.UltraTabPageControl2.Controls.Add(Me.butLizenzDelete)
        Me.UltraTabPageControl2.Controls.Add(Me.butLizenzNeu)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(782, 359)
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(48, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(704, 40)
        Me.Label3.TabIndex = 352
        Me.Label3.Text = "Die Installation der Daten auf einem lokalen Pfad wird empfohlen. Eine Installatio" & _
            "n im Netzwerk erfolgt ohne Unterstützung durch die RENBEDOR!"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butProxy
        '
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.butProxy.Appearance = Appearance2
        Me.butProxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butProxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.butProxy.ImageSize = New System.Drawing.Size(24, 24)
        Me.butProxy.Location = New System.Drawing.Point(48, 312)
        Me.butProxy.Name = "butProxy"
        Me.butProxy.ShowFocusRect = False
        Me.butProxy.Size = New System.Drawing.Size(128, 40)
        Me.butProxy.TabIndex = 351
        Me.butProxy.TabStop = False
        Me.butProxy.Text = "Proxy Einstellungen"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 345
        Me.Label2.Text = "Startzeit UpdateService:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpStartzeit
        '
        Me.dtpStartzeit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStartzeit.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpStartzeit.Location = New System.Drawing.Point(192, 104)
        Me.dtpStartzeit.Name = "dtpStartzeit"
        Me.dtpStartzeit.ShowUpDown = True
        Me.dtpStartzeit.Size = New System.Drawing.Size(80, 20)
        Me.dtpStartzeit.TabIndex = 344
        '
        'butLizenzEdit
        '
        Appearance3.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butLizenzEdit.Appearance = Appearance3
        Me.butLizenzEdit.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzEdit.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.butLizenzEdit.ImageSize = New System.Drawing.Size(24, 24)
        Me.butLizenzEdit.Location = New System.Drawing.Point(8, 176)
        Me.butLizenzEdit.Name = "butLizenzEdit"
        Me.butLizenzEdit.ShowFocusRect = False
        Me.butLizenzEdit.Size = New System.Drawing.Size(32, 32)
        Me.butLizenzEdit.TabIndex = 3
        Me.butLizenzEdit.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(48, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(704, 16)
        Me.Label1.TabIndex = 343
        Me.Label1.Text = "Dieser Pfad muß im Netzwerk freigegeben sein, und alle Nutzer des RENBEDOR Reader müsse" & _
            "n Schreibrechte für diesen Ordner besitzen."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butPfadSuchen
        '
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butPfadSuchen.Appearance = Appearance4
        Me.butPfadSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butPfadSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.butPfadSuchen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butPfadSuchen.Location = New System.Drawing.Point(712, 24)
        Me.butPfadSuchen.Name = "butPfadSuchen"
        Me.butPfadSuchen.ShowFocusRect = False
        Me.butPfadSuchen.Size = New System.Drawing.Size(56, 24)
        Me.butPfadSuchen.TabIndex = 1
        Me.butPfadSuchen.TabStop = False
        Me.butPfadSuchen.Text = "Suchen"
        '
        'lblLokaleDB
        '
        Me.lblLokaleDB.BackColor = System.Drawing.Color.Transparent
        Me.lblLokaleDB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLokaleDB.Location = New System.Drawing.Point(48, 128)
        Me.lblLokaleDB.Name = "lblLokaleDB"
        Me.lblLokaleDB.Size = New System.Drawing.Size(96, 16)
        Me.lblLokaleDB.TabIndex = 320
        Me.lblLokaleDB.Text = "Lizenzen:"
        Me.lblLokaleDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBezeichnung
        '
        Me.lblBezeichnung.BackColor = System.Drawing.Color.Transparent
        Me.lblBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBezeichnung.Location = New System.Drawing.Point(48, 8)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(96, 16)
        Me.lblBezeichnung.TabIndex = 317
        Me.lblBezeichnung.Text = "Datenpfad:"
        Me.lblBezeichnung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPfad
        '
        Me.txtPfad.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtPfad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPfad.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfad.Location = New System.Drawing.Point(48, 24)
        Me.txtPfad.MaxLength = 200
        Me.txtPfad.Name = "txtPfad"
        Me.txtPfad.ReadOnly = True
        Me.txtPfad.Size = New System.Drawing.Size(656, 20)
        Me.txtPfad.TabIndex = 0
        Me.txtPfad.TabStop = False
        '
        'dgLizenzen
        '
        Me.dgLizenzen.AlternatingRows = True
        Me.dgLizenzen.BackColor = System.Drawing.Color.White
        Me.dgLizenzen.GroupByCaption = ""
        Me.dgLizenzen.Images.Add(CType(resources.GetObject("dgLizenzen.Images"), System.Drawing.Image))
        Me.dgLizenzen.Location = New System.Drawing.Point(48, 144)
        Me.dgLizenzen.Name = "dgLizenzen"
        Me.dgLizenzen.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.dgLizenzen.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.dgLizenzen.PreviewInfo.ZoomFactor = 75
        Me.dgLizenzen.PrintInfo.PageSettings = CType(resources.GetObject("dgLizenzen.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.dgLizenzen.Size = New System.Drawing.Size(720, 160)
        Me.dgLizenzen.TabIndex = 5
        Me.dgLizenzen.PropBag = resources.GetString("dgLizenzen.PropBag")
        '
        'butSchreiben
        '
        Appearance5.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.butSchreiben.Appearance = Appearance5
        Me.butSchreiben.BackColorInternal = System.Drawing.Color.Transparent
        Me.butSchreiben.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.butSchreiben.ImageSize = New System.Drawing.Size(24, 24)
        Me.butSchreiben.Location = New System.Drawing.Point(584, 312)
        Me.butSchreiben.Name = "butSchreiben"
        Me.butSchreiben.ShowFocusRect = False
        Me.butSchreiben.Size = New System.Drawing.Size(88, 40)
        Me.butSchreiben.TabIndex = 6
        Me.butSchreiben.TabStop = False
        Me.butSchreiben.Text = "Schreiben"
        '
        'butBeenden
        '
        Appearance6.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance6.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.butBeenden.Appearance = Appearance6
        Me.butBeenden.BackColorInternal = System.Drawing.Color.Transparent
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.butBeenden.ImageSize = New System.Drawing.Size(24, 24)
        Me.butBeenden.Location = New System.Drawing.Point(680, 312)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(88, 40)
        Me.butBeenden.TabIndex = 7
        Me.butBeenden.TabStop = False
        Me.butBeenden.Text = "Beenden"
        '
        'butLizenzDelete
        '
        Appearance7.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butLizenzDelete.Appearance = Appearance7
        Me.butLizenzDelete.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzDelete.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.butLizenzDelete.ImageSize = New System.Drawing.Size(24, 24)
        Me.butLizenzDelete.Location = New System.Drawing.Point(8, 208)
        Me.butLizenzDelete.Name = "butLizenzDelete"
        Me.butLizenzDelete.ShowFocusRect = False
        Me.butLizenzDelete.Size = New System.Drawing.Size(32, 32)
        Me.butLizenzDelete.TabIndex = 4
        Me.butLizenzDelete.TabStop = False
        '
        'butLizenzNeu
        '
        Appearance1.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butLizenzNeu.Appearance = Appearance1
        Me.butLizenzNeu.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzNeu.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.butLizenzNeu.ImageSize = New System.Drawing.Size(24, 24)
        Me.butLizenzNeu.Location = New System.Drawing.Point(8, 144)
        Me.butLizenzNeu.Name = "butLizenzNeu"
        Me.butLizenzNeu.ShowFocusRect = False
        Me.butLizenzNeu.Size = New System.Drawing.Size(32, 32)
        Me.butLizenzNeu.TabIndex = 2
        Me.butLizenzNeu.TabStop = False
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(4, 31)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.butSchreiben, Me.butBeenden, Me.butLizenzDelete, Me.butLizenzNeu})
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.ShowToolTips = False
        Me.UltraTabControl1.Size = New System.Drawing.Size(784, 382)
        Me.UltraTabControl1.TabIndex = 343
        Me.UltraTabControl1.TabPageMargins.Left = 0
        UltraTab1.TabPage = Me.UltraTabPageControl2
        UltraTab1.Text = "Eingabe Datenpfad LokalServer"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butSchreiben)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butBeenden)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butLizenzDelete)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butLizenzNeu)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(782, 359)
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.LockToolbars = True
        Me.MainUltraToolbarsManager.MenuAnimationStyle = Infragistics.Win.UltraWinToolbars.MenuAnimationStyle.UnfoldDown
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet1)
        Me.MainUltraToolbarsManager.Ribbon.ApplicationMenu.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        Me.MainUltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(792, 31)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 4
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 413)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(792, 4)
        Me._MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Left
        '
        Me._MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 4
        Me._MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 31)
        Me._MainForm_Toolbars_Dock_Area_Left.Name = "_MainForm_Toolbars_Dock_Area_Left"
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(4, 382)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 4
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(788, 31)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(4, 382)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmDBLokalEingabe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 417)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmDBLokalEingabe"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblBezeichnung As System.Windows.Forms.Label
    Friend WithEvents lblLokaleDB As System.Windows.Forms.Label
    Friend WithEvents txtPfad As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dgLizenzen As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents butPfadSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butSchreiben As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLizenzDelete As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLizenzNeu As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butLizenzEdit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents dtpStartzeit As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butProxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
