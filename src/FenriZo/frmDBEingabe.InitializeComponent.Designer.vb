Partial Class frmDBEingabe
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBEingabe))
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butDetail")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.tabLinzenzAboLizenz = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblLizenzkeyZusatz = New System.Windows.Forms.Label
        Me.txtLizenzkeyZusatz = New System.Windows.Forms.TextBox
        Me.lblHinweis = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtOrt = New System.Windows.Forms.TextBox
        Me.lblOrt = New System.Windows.Forms.Label
        Me.lblFreischaltung = New System.Windows.Forms.Label
        Me.txtProduktgruppe = New System.Windows.Forms.TextBox
        Me.txtLizenzkey = New System.Windows.Forms.TextBox
        Me.txtFreischaltung = New System.Windows.Forms.TextBox
        Me.lblProduktgruppe = New System.Windows.Forms.Label
        Me.butAutomatischeAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.lblRechnerID = New System.Windows.Forms.Label
        Me.lbName = New System.Windows.Forms.Label
        Me.txtIDMachine = New System.Windows.Forms.TextBox
        Me.panSeitennavigation = New System.Windows.Forms.Panel
        Me.butNavNew = New Infragistics.Win.Misc.UltraButton
        Me.butNavNext = New Infragistics.Win.Misc.UltraButton
        Me.txtLizenzanzahl = New System.Windows.Forms.TextBox
        Me.butNavPrev = New Infragistics.Win.Misc.UltraButton
        Me.lblRegistrierung = New System.Windows.Forms.Label
        Me.txtRegistrierung = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblLizenzkey = New System.Windows.Forms.Label
        Me.butClipboardLizenz = New Infragistics.Win.Misc.UltraButton
        Me.butLizenzLeeren = New Infragistics.Win.Misc.UltraButton
        Me.butAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.butManuelleAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.butProxy = New Infragistics.Win.Misc.UltraButton
        Me.tabLizenzEinzelLizenz = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.butAppLizenzLeeren = New Infragistics.Win.Misc.UltraButton
        Me.txtAppName = New System.Windows.Forms.TextBox
        Me.butAppProxy = New Infragistics.Win.Misc.UltraButton
        Me.butAppAutomatischeAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAppLizenzkey = New System.Windows.Forms.TextBox
        Me.butAppAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.butAppManuelleAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.txtAppOrt = New System.Windows.Forms.TextBox
        Me.butAppClipboardLizenz = New Infragistics.Win.Misc.UltraButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtAppFreischaltung = New System.Windows.Forms.TextBox
        Me.txtAppRegistrierung = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtAppIDMachine = New System.Windows.Forms.TextBox
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.txtAnzahlAktuell = New System.Windows.Forms.TextBox
        Me.txtAnzahlMax = New System.Windows.Forms.TextBox
        Me.txtIDAnzahl = New System.Windows.Forms.TextBox
        Me.txtIDINTProduktgruppe = New System.Windows.Forms.TextBox
        Me.txtIDArt = New System.Windows.Forms.TextBox
        Me.panEinzelplatz = New System.Windows.Forms.Panel
        Me.tabLizenz = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblLizenzAktivierung = New System.Windows.Forms.Label
        Me.panEinzelplatzPfad = New System.Windows.Forms.Panel
        Me.dtpStartzeit = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPfad = New System.Windows.Forms.TextBox
        Me.butPfadSuchen = New Infragistics.Win.Misc.UltraButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLastDBPfad = New System.Windows.Forms.TextBox
        Me.butSchreiben = New Infragistics.Win.Misc.UltraButton
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton
        Me.txtIDLizenzen = New System.Windows.Forms.TextBox
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.UltraButton1 = New Infragistics.Win.Misc.UltraButton
        Me.butLizenzEdit = New Infragistics.Win.Misc.UltraButton
        Me.UltraButton2 = New Infragistics.Win.Misc.UltraButton
        Me.lblLokaleDB = New System.Windows.Forms.Label
        Me.lblBezeichnung = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.dgLizenzen = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.UltraButton3 = New Infragistics.Win.Misc.UltraButton
        Me.UltraButton4 = New Infragistics.Win.Misc.UltraButton
        Me.butLizenzDelete = New Infragistics.Win.Misc.UltraButton
        Me.butLizenzNeu = New Infragistics.Win.Misc.UltraButton
        Me.tabLinzenzAboLizenz.SuspendLayout()
        Me.panSeitennavigation.SuspendLayout()
        Me.tabLizenzEinzelLizenz.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.panEinzelplatz.SuspendLayout()
        CType(Me.tabLizenz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLizenz.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panEinzelplatzPfad.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tabLinzenzAboLizenz
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblLizenzkeyZusatz)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtLizenzkeyZusatz)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblHinweis)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtName)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtOrt)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblOrt)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblFreischaltung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtProduktgruppe)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtLizenzkey)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtFreischaltung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblProduktgruppe)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butAutomatischeAktivierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblRechnerID)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lbName)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtIDMachine)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.panSeitennavigation)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblRegistrierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtRegistrierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.Label1)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblLizenzkey)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butClipboardLizenz)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butLizenzLeeren)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butAktivierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butManuelleAktivierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butProxy)
        Me.tabLinzenzAboLizenz.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabLinzenzAboLizenz.Name = "tabLinzenzAboLizenz"
        Me.tabLinzenzAboLizenz.Size = New System.Drawing.Size(738, 354)
        'lblLizenzkeyZusatz
        Me.lblLizenzkeyZusatz.BackColor = System.Drawing.Color.Transparent
        Me.lblLizenzkeyZusatz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenzkeyZusatz.Location = New System.Drawing.Point(16, 162)
        Me.lblLizenzkeyZusatz.Name = "lblLizenzkeyZusatz"
        Me.lblLizenzkeyZusatz.Size = New System.Drawing.Size(96, 16)
        Me.lblLizenzkeyZusatz.TabIndex = 365
        Me.lblLizenzkeyZusatz.Text = "Lizenz Zusatz:"
        Me.lblLizenzkeyZusatz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtLizenzkeyZusatz
        Me.txtLizenzkeyZusatz.BackColor = System.Drawing.SystemColors.Window
        Me.txtLizenzkeyZusatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLizenzkeyZusatz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLizenzkeyZusatz.Location = New System.Drawing.Point(120, 161)
        Me.txtLizenzkeyZusatz.MaxLength = 100
        Me.txtLizenzkeyZusatz.Name = "txtLizenzkeyZusatz"
        Me.txtLizenzkeyZusatz.Size = New System.Drawing.Size(424, 20)
        Me.txtLizenzkeyZusatz.TabIndex = 18
        'lblHinweis
        Me.lblHinweis.BackColor = System.Drawing.Color.Transparent
        Me.lblHinweis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Location = New System.Drawing.Point(0, 301)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(731, 40)
        Me.lblHinweis.TabIndex = 363
        Me.lblHinweis.Text = resources.GetString("lblHinweis.Text")
        Me.lblHinweis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHinweis.Visible = False
        'txtName
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(120, 9)
        Me.txtName.MaxLength = 200
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(424, 20)
        Me.txtName.TabIndex = 10
        'txtOrt
        Me.txtOrt.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrt.Location = New System.Drawing.Point(120, 33)
        Me.txtOrt.MaxLength = 100
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(424, 20)
        Me.txtOrt.TabIndex = 11
        'lblOrt
        Me.lblOrt.BackColor = System.Drawing.Color.Transparent
        Me.lblOrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrt.Location = New System.Drawing.Point(34, 34)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(80, 16)
        Me.lblOrt.TabIndex = 293
        Me.lblOrt.Text = "Ort:"
        Me.lblOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblFreischaltung
        Me.lblFreischaltung.BackColor = System.Drawing.Color.Transparent
        Me.lblFreischaltung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreischaltung.Location = New System.Drawing.Point(16, 138)
        Me.lblFreischaltung.Name = "lblFreischaltung"
        Me.lblFreischaltung.Size = New System.Drawing.Size(96, 16)
        Me.lblFreischaltung.TabIndex = 320
        Me.lblFreischaltung.Text = "Freischaltung:"
        Me.lblFreischaltung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtProduktgruppe
        Me.txtProduktgruppe.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtProduktgruppe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProduktgruppe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProduktgruppe.Location = New System.Drawing.Point(120, 254)
        Me.txtProduktgruppe.MaxLength = 0
        Me.txtProduktgruppe.Name = "txtProduktgruppe"
        Me.txtProduktgruppe.ReadOnly = True
        Me.txtProduktgruppe.Size = New System.Drawing.Size(424, 20)
        Me.txtProduktgruppe.TabIndex = 22
        Me.txtProduktgruppe.TabStop = False
        'txtLizenzkey
        Me.txtLizenzkey.BackColor = System.Drawing.SystemColors.Window
        Me.txtLizenzkey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLizenzkey.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLizenzkey.Location = New System.Drawing.Point(120, 65)
        Me.txtLizenzkey.MaxLength = 100
        Me.txtLizenzkey.Name = "txtLizenzkey"
        Me.txtLizenzkey.Size = New System.Drawing.Size(424, 20)
        Me.txtLizenzkey.TabIndex = 12
        'txtFreischaltung
        Me.txtFreischaltung.BackColor = System.Drawing.SystemColors.Window
        Me.txtFreischaltung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFreischaltung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFreischaltung.Location = New System.Drawing.Point(120, 137)
        Me.txtFreischaltung.MaxLength = 100
        Me.txtFreischaltung.Name = "txtFreischaltung"
        Me.txtFreischaltung.Size = New System.Drawing.Size(424, 20)
        Me.txtFreischaltung.TabIndex = 17
        'lblProduktgruppe
        Me.lblProduktgruppe.BackColor = System.Drawing.Color.Transparent
        Me.lblProduktgruppe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduktgruppe.Location = New System.Drawing.Point(24, 254)
        Me.lblProduktgruppe.Name = "lblProduktgruppe"
        Me.lblProduktgruppe.Size = New System.Drawing.Size(88, 16)
        Me.lblProduktgruppe.TabIndex = 362
        Me.lblProduktgruppe.Text = "Produktgruppe:"
        Me.lblProduktgruppe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'butAutomatischeAktivierung
        Appearance1.Image = Global.FenriZo.My.Resources.Resources.picProtectOkInternet32
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butAutomatischeAktivierung.Appearance = Appearance1
        Me.butAutomatischeAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAutomatischeAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAutomatischeAktivierung.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAutomatischeAktivierung.Location = New System.Drawing.Point(421, 208)
        Me.butAutomatischeAktivierung.Name = "butAutomatischeAktivierung"
        Me.butAutomatischeAktivierung.ShowFocusRect = False
        Me.butAutomatischeAktivierung.Size = New System.Drawing.Size(123, 40)
        Me.butAutomatischeAktivierung.TabIndex = 13
        Me.butAutomatischeAktivierung.Text = "Automatische Aktivierung"
        'lblRechnerID
        Me.lblRechnerID.BackColor = System.Drawing.Color.Transparent
        Me.lblRechnerID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRechnerID.Location = New System.Drawing.Point(24, 115)
        Me.lblRechnerID.Name = "lblRechnerID"
        Me.lblRechnerID.Size = New System.Drawing.Size(88, 16)
        Me.lblRechnerID.TabIndex = 307
        Me.lblRechnerID.Text = "Rechner ID:"
        Me.lblRechnerID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lbName
        Me.lbName.BackColor = System.Drawing.Color.Transparent
        Me.lbName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbName.Location = New System.Drawing.Point(34, 10)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(80, 16)
        Me.lbName.TabIndex = 290
        Me.lbName.Text = "Kundenname:"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtIDMachine
        Me.txtIDMachine.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtIDMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDMachine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDMachine.Location = New System.Drawing.Point(120, 113)
        Me.txtIDMachine.MaxLength = 40
        Me.txtIDMachine.Name = "txtIDMachine"
        Me.txtIDMachine.ReadOnly = True
        Me.txtIDMachine.Size = New System.Drawing.Size(128, 20)
        Me.txtIDMachine.TabIndex = 4
        Me.txtIDMachine.TabStop = False
        'panSeitennavigation
        Me.panSeitennavigation.BackColor = System.Drawing.Color.Transparent
        Me.panSeitennavigation.Controls.Add(Me.butNavNew)
        Me.panSeitennavigation.Controls.Add(Me.butNavNext)
        Me.panSeitennavigation.Controls.Add(Me.txtLizenzanzahl)
        Me.panSeitennavigation.Controls.Add(Me.butNavPrev)
        Me.panSeitennavigation.Location = New System.Drawing.Point(120, 280)
        Me.panSeitennavigation.Name = "panSeitennavigation"
        Me.panSeitennavigation.Size = New System.Drawing.Size(280, 20)
        Me.panSeitennavigation.TabIndex = 360
        'butNavNew
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNavNew.Appearance = Appearance2
        Me.butNavNew.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butNavNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.butNavNew.ImageSize = New System.Drawing.Size(24, 16)
        Me.butNavNew.Location = New System.Drawing.Point(184, 0)
        Me.butNavNew.Name = "butNavNew"
        Me.butNavNew.ShowFocusRect = False
        Me.butNavNew.Size = New System.Drawing.Size(80, 20)
        Me.butNavNew.TabIndex = 26
        Me.butNavNew.TabStop = False
        Me.butNavNew.Text = "Neue Lizenz"
        Me.ToolTip1.SetToolTip(Me.butNavNew, "Neue Lizenz")
        'butNavNext
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNavNext.Appearance = Appearance3
        Me.butNavNext.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butNavNext.Dock = System.Windows.Forms.DockStyle.Left
        Me.butNavNext.Location = New System.Drawing.Point(152, 0)
        Me.butNavNext.Name = "butNavNext"
        Me.butNavNext.ShowFocusRect = False
        Me.butNavNext.Size = New System.Drawing.Size(32, 20)
        Me.butNavNext.TabIndex = 25
        Me.butNavNext.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butNavNext, "Nächste Lizenz")
        'txtLizenzanzahl
        Me.txtLizenzanzahl.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtLizenzanzahl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLizenzanzahl.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtLizenzanzahl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLizenzanzahl.Location = New System.Drawing.Point(32, 0)
        Me.txtLizenzanzahl.MaxLength = 40
        Me.txtLizenzanzahl.Name = "txtLizenzanzahl"
        Me.txtLizenzanzahl.ReadOnly = True
        Me.txtLizenzanzahl.Size = New System.Drawing.Size(120, 20)
        Me.txtLizenzanzahl.TabIndex = 24
        Me.txtLizenzanzahl.TabStop = False
        Me.txtLizenzanzahl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'butNavPrev
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNavPrev.Appearance = Appearance4
        Me.butNavPrev.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butNavPrev.Dock = System.Windows.Forms.DockStyle.Left
        Me.butNavPrev.Location = New System.Drawing.Point(0, 0)
        Me.butNavPrev.Name = "butNavPrev"
        Me.butNavPrev.ShowFocusRect = False
        Me.butNavPrev.Size = New System.Drawing.Size(32, 20)
        Me.butNavPrev.TabIndex = 23
        Me.butNavPrev.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butNavPrev, "Vorherige Lizenz")
        'lblRegistrierung
        Me.lblRegistrierung.BackColor = System.Drawing.Color.Transparent
        Me.lblRegistrierung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistrierung.Location = New System.Drawing.Point(18, 90)
        Me.lblRegistrierung.Name = "lblRegistrierung"
        Me.lblRegistrierung.Size = New System.Drawing.Size(96, 16)
        Me.lblRegistrierung.TabIndex = 295
        Me.lblRegistrierung.Text = "Aktivierung:"
        Me.lblRegistrierung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtRegistrierung
        Me.txtRegistrierung.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtRegistrierung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegistrierung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegistrierung.Location = New System.Drawing.Point(120, 89)
        Me.txtRegistrierung.MaxLength = 100
        Me.txtRegistrierung.Name = "txtRegistrierung"
        Me.txtRegistrierung.ReadOnly = True
        Me.txtRegistrierung.Size = New System.Drawing.Size(424, 20)
        Me.txtRegistrierung.TabIndex = 3
        Me.txtRegistrierung.TabStop = False
        'Label1
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(120, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(424, 16)
        Me.Label1.TabIndex = 321
        Me.Label1.Text = "Es werden nur die Daten der angezeigten Felder übermittelt!"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblLizenzkey
        Me.lblLizenzkey.BackColor = System.Drawing.Color.Transparent
        Me.lblLizenzkey.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenzkey.Location = New System.Drawing.Point(18, 66)
        Me.lblLizenzkey.Name = "lblLizenzkey"
        Me.lblLizenzkey.Size = New System.Drawing.Size(96, 16)
        Me.lblLizenzkey.TabIndex = 294
        Me.lblLizenzkey.Text = "Lizenzkey:"
        Me.lblLizenzkey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'butClipboardLizenz
        Appearance21.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance21.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butClipboardLizenz.Appearance = Appearance21
        Me.butClipboardLizenz.BackColorInternal = System.Drawing.Color.Transparent
        Me.butClipboardLizenz.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butClipboardLizenz.ImageSize = New System.Drawing.Size(24, 24)
        Me.butClipboardLizenz.Location = New System.Drawing.Point(336, 111)
        Me.butClipboardLizenz.Name = "butClipboardLizenz"
        Me.butClipboardLizenz.ShowFocusRect = False
        Me.butClipboardLizenz.Size = New System.Drawing.Size(208, 24)
        Me.butClipboardLizenz.TabIndex = 14
        Me.butClipboardLizenz.TabStop = False
        Me.butClipboardLizenz.Text = "Daten in die Zwischenablage kopieren"
        'butLizenzLeeren
        Appearance22.Image = Global.FenriZo.My.Resources.Resources.picTrashBin32
        Appearance22.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance22.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance22.TextHAlignAsString = "Left"
        Appearance22.TextVAlignAsString = "Middle"
        Me.butLizenzLeeren.Appearance = Appearance22
        Me.butLizenzLeeren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzLeeren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butLizenzLeeren.ImageSize = New System.Drawing.Size(32, 32)
        Me.butLizenzLeeren.Location = New System.Drawing.Point(307, 208)
        Me.butLizenzLeeren.Name = "butLizenzLeeren"
        Me.butLizenzLeeren.ShowFocusRect = False
        Me.butLizenzLeeren.Size = New System.Drawing.Size(110, 40)
        Me.butLizenzLeeren.TabIndex = 20
        Me.butLizenzLeeren.TabStop = False
        Me.butLizenzLeeren.Text = "Lizenz löschen"
        'butAktivierung
        Appearance17.Image = Global.FenriZo.My.Resources.Resources.butAktivieren
        Appearance17.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance17.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance17.TextHAlignAsString = "Left"
        Appearance17.TextVAlignAsString = "Middle"
        Me.butAktivierung.Appearance = Appearance17
        Me.butAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAktivierung.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAktivierung.Location = New System.Drawing.Point(552, 89)
        Me.butAktivierung.Name = "butAktivierung"
        Me.butAktivierung.ShowFocusRect = False
        Me.butAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAktivierung.TabIndex = 15
        Me.butAktivierung.TabStop = False
        Me.butAktivierung.Text = "Aktivierung erstellen"
        'butManuelleAktivierung
        Appearance18.Image = Global.FenriZo.My.Resources.Resources.picHotline32
        Appearance18.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance18.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance18.TextHAlignAsString = "Left"
        Appearance18.TextVAlignAsString = "Middle"
        Me.butManuelleAktivierung.Appearance = Appearance18
        Me.butManuelleAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butManuelleAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butManuelleAktivierung.ImageSize = New System.Drawing.Size(32, 32)
        Me.butManuelleAktivierung.Location = New System.Drawing.Point(552, 138)
        Me.butManuelleAktivierung.Name = "butManuelleAktivierung"
        Me.butManuelleAktivierung.ShowFocusRect = False
        Me.butManuelleAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butManuelleAktivierung.TabIndex = 16
        Me.butManuelleAktivierung.TabStop = False
        Me.butManuelleAktivierung.Text = "Manuelle Aktivierung"
        'butProxy
        Appearance19.Image = Global.FenriZo.My.Resources.Resources.picFirewallInternet32
        Appearance19.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance19.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance19.TextHAlignAsString = "Left"
        Appearance19.TextVAlignAsString = "Middle"
        Me.butProxy.Appearance = Appearance19
        Me.butProxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butProxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butProxy.ImageSize = New System.Drawing.Size(32, 32)
        Me.butProxy.Location = New System.Drawing.Point(191, 208)
        Me.butProxy.Name = "butProxy"
        Me.butProxy.ShowFocusRect = False
        Me.butProxy.Size = New System.Drawing.Size(110, 40)
        Me.butProxy.TabIndex = 21
        Me.butProxy.TabStop = False
        Me.butProxy.Text = "Proxy Einstellungen"
        'tabLizenzEinzelLizenz
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppLizenzLeeren)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppName)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppProxy)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppAutomatischeAktivierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label11)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppLizenzkey)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppAktivierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label12)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppManuelleAktivierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppOrt)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppClipboardLizenz)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label13)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label14)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppFreischaltung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppRegistrierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label15)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label16)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label17)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppIDMachine)
        Me.tabLizenzEinzelLizenz.Location = New System.Drawing.Point(1, 22)
        Me.tabLizenzEinzelLizenz.Name = "tabLizenzEinzelLizenz"
        Me.tabLizenzEinzelLizenz.Size = New System.Drawing.Size(738, 354)
        'butAppLizenzLeeren
        Appearance5.Image = Global.FenriZo.My.Resources.Resources.picTrashBin32
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.butAppLizenzLeeren.Appearance = Appearance5
        Me.butAppLizenzLeeren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppLizenzLeeren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppLizenzLeeren.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAppLizenzLeeren.Location = New System.Drawing.Point(305, 184)
        Me.butAppLizenzLeeren.Name = "butAppLizenzLeeren"
        Me.butAppLizenzLeeren.ShowFocusRect = False
        Me.butAppLizenzLeeren.Size = New System.Drawing.Size(110, 40)
        Me.butAppLizenzLeeren.TabIndex = 360
        Me.butAppLizenzLeeren.TabStop = False
        Me.butAppLizenzLeeren.Text = "Lizenz löschen"
        'txtAppName
        Me.txtAppName.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppName.Location = New System.Drawing.Point(120, 9)
        Me.txtAppName.MaxLength = 200
        Me.txtAppName.Name = "txtAppName"
        Me.txtAppName.Size = New System.Drawing.Size(424, 20)
        Me.txtAppName.TabIndex = 0
        'butAppProxy
        Appearance6.Image = Global.FenriZo.My.Resources.Resources.picFirewallInternet32
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance6.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.butAppProxy.Appearance = Appearance6
        Me.butAppProxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppProxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppProxy.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAppProxy.Location = New System.Drawing.Point(189, 184)
        Me.butAppProxy.Name = "butAppProxy"
        Me.butAppProxy.ShowFocusRect = False
        Me.butAppProxy.Size = New System.Drawing.Size(110, 40)
        Me.butAppProxy.TabIndex = 358
        Me.butAppProxy.TabStop = False
        Me.butAppProxy.Text = "Proxy Einstellungen"
        'butAppAutomatischeAktivierung
        Appearance7.Image = Global.FenriZo.My.Resources.Resources.picProtectOkInternet32
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.butAppAutomatischeAktivierung.Appearance = Appearance7
        Me.butAppAutomatischeAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppAutomatischeAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppAutomatischeAktivierung.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAppAutomatischeAktivierung.Location = New System.Drawing.Point(421, 184)
        Me.butAppAutomatischeAktivierung.Name = "butAppAutomatischeAktivierung"
        Me.butAppAutomatischeAktivierung.ShowFocusRect = False
        Me.butAppAutomatischeAktivierung.Size = New System.Drawing.Size(123, 40)
        Me.butAppAutomatischeAktivierung.TabIndex = 9
        Me.butAppAutomatischeAktivierung.TabStop = False
        Me.butAppAutomatischeAktivierung.Text = "Automatische Aktivierung"
        'Label11
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(120, 161)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(424, 16)
        Me.Label11.TabIndex = 321
        Me.Label11.Text = "Es werden nur die Daten der angezeigten Felder übermittelt!"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtAppLizenzkey
        Me.txtAppLizenzkey.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppLizenzkey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppLizenzkey.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppLizenzkey.Location = New System.Drawing.Point(120, 65)
        Me.txtAppLizenzkey.MaxLength = 100
        Me.txtAppLizenzkey.Name = "txtAppLizenzkey"
        Me.txtAppLizenzkey.Size = New System.Drawing.Size(424, 20)
        Me.txtAppLizenzkey.TabIndex = 2
        'butAppAktivierung
        Appearance8.Image = Global.FenriZo.My.Resources.Resources.butAktivieren
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.butAppAktivierung.Appearance = Appearance8
        Me.butAppAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppAktivierung.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAppAktivierung.Location = New System.Drawing.Point(552, 89)
        Me.butAppAktivierung.Name = "butAppAktivierung"
        Me.butAppAktivierung.ShowFocusRect = False
        Me.butAppAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAppAktivierung.TabIndex = 5
        Me.butAppAktivierung.TabStop = False
        Me.butAppAktivierung.Text = "Aktivierung erstellen"
        'Label12
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(34, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 293
        Me.Label12.Text = "Ort:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'butAppManuelleAktivierung
        Appearance9.Image = Global.FenriZo.My.Resources.Resources.picHotline32
        Appearance9.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance9.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.butAppManuelleAktivierung.Appearance = Appearance9
        Me.butAppManuelleAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppManuelleAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppManuelleAktivierung.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAppManuelleAktivierung.Location = New System.Drawing.Point(552, 138)
        Me.butAppManuelleAktivierung.Name = "butAppManuelleAktivierung"
        Me.butAppManuelleAktivierung.ShowFocusRect = False
        Me.butAppManuelleAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAppManuelleAktivierung.TabIndex = 8
        Me.butAppManuelleAktivierung.TabStop = False
        Me.butAppManuelleAktivierung.Text = "Manuelle Aktivierung"
        'txtAppOrt
        Me.txtAppOrt.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppOrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppOrt.Location = New System.Drawing.Point(120, 33)
        Me.txtAppOrt.MaxLength = 100
        Me.txtAppOrt.Name = "txtAppOrt"
        Me.txtAppOrt.Size = New System.Drawing.Size(424, 20)
        Me.txtAppOrt.TabIndex = 1
        'butAppClipboardLizenz
        Appearance10.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance10.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butAppClipboardLizenz.Appearance = Appearance10
        Me.butAppClipboardLizenz.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppClipboardLizenz.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppClipboardLizenz.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAppClipboardLizenz.Location = New System.Drawing.Point(336, 111)
        Me.butAppClipboardLizenz.Name = "butAppClipboardLizenz"
        Me.butAppClipboardLizenz.ShowFocusRect = False
        Me.butAppClipboardLizenz.Size = New System.Drawing.Size(208, 24)
        Me.butAppClipboardLizenz.TabIndex = 6
        Me.butAppClipboardLizenz.TabStop = False
        Me.butAppClipboardLizenz.Text = "Daten in die Zwischenablage kopieren"
        'Label13
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 138)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.TabIndex = 320
        Me.Label13.Text = "Freischaltung:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label14
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(18, 66)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 294
        Me.Label14.Text = "Lizenzkey:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtAppFreischaltung
        Me.txtAppFreischaltung.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppFreischaltung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppFreischaltung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppFreischaltung.Location = New System.Drawing.Point(120, 137)
        Me.txtAppFreischaltung.MaxLength = 100
        Me.txtAppFreischaltung.Name = "txtAppFreischaltung"
        Me.txtAppFreischaltung.Size = New System.Drawing.Size(424, 20)
        Me.txtAppFreischaltung.TabIndex = 7
        'txtAppRegistrierung
        Me.txtAppRegistrierung.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAppRegistrierung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppRegistrierung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppRegistrierung.Location = New System.Drawing.Point(120, 89)
        Me.txtAppRegistrierung.MaxLength = 100
        Me.txtAppRegistrierung.Name = "txtAppRegistrierung"
        Me.txtAppRegistrierung.ReadOnly = True
        Me.txtAppRegistrierung.Size = New System.Drawing.Size(424, 20)
        Me.txtAppRegistrierung.TabIndex = 3
        Me.txtAppRegistrierung.TabStop = False
        'Label15
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(24, 115)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 307
        Me.Label15.Text = "Rechner ID:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label16
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(18, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 16)
        Me.Label16.TabIndex = 295
        Me.Label16.Text = "Aktivierung:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label17
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(34, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 290
        Me.Label17.Text = "Kundenname:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtAppIDMachine
        Me.txtAppIDMachine.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAppIDMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppIDMachine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppIDMachine.Location = New System.Drawing.Point(120, 113)
        Me.txtAppIDMachine.MaxLength = 40
        Me.txtAppIDMachine.Name = "txtAppIDMachine"
        Me.txtAppIDMachine.ReadOnly = True
        Me.txtAppIDMachine.Size = New System.Drawing.Size(128, 20)
        Me.txtAppIDMachine.TabIndex = 4
        Me.txtAppIDMachine.TabStop = False
        'UltraTabPageControl2
        Me.UltraTabPageControl2.Controls.Add(Me.txtAnzahlAktuell)
        Me.UltraTabPageControl2.Controls.Add(Me.txtAnzahlMax)
        Me.UltraTabPageControl2.Controls.Add(Me.txtIDAnzahl)
        Me.UltraTabPageControl2.Controls.Add(Me.txtIDINTProduktgruppe)
        Me.UltraTabPageControl2.Controls.Add(Me.txtIDArt)
        Me.UltraTabPageControl2.Controls.Add(Me.panEinzelplatz)
        Me.UltraTabPageControl2.Controls.Add(Me.txtLastDBPfad)
        Me.UltraTabPageControl2.Controls.Add(Me.butSchreiben)
        Me.UltraTabPageControl2.Controls.Add(Me.butBeenden)
        Me.UltraTabPageControl2.Controls.Add(Me.txtIDLizenzen)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(756, 618)
        'txtAnzahlAktuell
        Me.txtAnzahlAktuell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAnzahlAktuell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAnzahlAktuell.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnzahlAktuell.Location = New System.Drawing.Point(314, 589)
        Me.txtAnzahlAktuell.MaxLength = 200
        Me.txtAnzahlAktuell.Name = "txtAnzahlAktuell"
        Me.txtAnzahlAktuell.ReadOnly = True
        Me.txtAnzahlAktuell.Size = New System.Drawing.Size(64, 20)
        Me.txtAnzahlAktuell.TabIndex = 369
        Me.txtAnzahlAktuell.TabStop = False
        Me.txtAnzahlAktuell.Visible = False
        'txtAnzahlMax
        Me.txtAnzahlMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAnzahlMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAnzahlMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnzahlMax.Location = New System.Drawing.Point(242, 589)
        Me.txtAnzahlMax.MaxLength = 200
        Me.txtAnzahlMax.Name = "txtAnzahlMax"
        Me.txtAnzahlMax.ReadOnly = True
        Me.txtAnzahlMax.Size = New System.Drawing.Size(64, 20)
        Me.txtAnzahlMax.TabIndex = 367
        Me.txtAnzahlMax.TabStop = False
        Me.txtAnzahlMax.Visible = False
        'txtIDAnzahl
        Me.txtIDAnzahl.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtIDAnzahl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDAnzahl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDAnzahl.Location = New System.Drawing.Point(170, 589)
        Me.txtIDAnzahl.MaxLength = 200
        Me.txtIDAnzahl.Name = "txtIDAnzahl"
        Me.txtIDAnzahl.ReadOnly = True
        Me.txtIDAnzahl.Size = New System.Drawing.Size(64, 20)
        Me.txtIDAnzahl.TabIndex = 366
        Me.txtIDAnzahl.TabStop = False
        Me.txtIDAnzahl.Visible = False
        'txtIDINTProduktgruppe
        Me.txtIDINTProduktgruppe.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtIDINTProduktgruppe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDINTProduktgruppe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDINTProduktgruppe.Location = New System.Drawing.Point(386, 589)
        Me.txtIDINTProduktgruppe.MaxLength = 200
        Me.txtIDINTProduktgruppe.Name = "txtIDINTProduktgruppe"
        Me.txtIDINTProduktgruppe.ReadOnly = True
        Me.txtIDINTProduktgruppe.Size = New System.Drawing.Size(64, 20)
        Me.txtIDINTProduktgruppe.TabIndex = 365
        Me.txtIDINTProduktgruppe.TabStop = False
        Me.txtIDINTProduktgruppe.Visible = False
        'txtIDArt
        Me.txtIDArt.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtIDArt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDArt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDArt.Location = New System.Drawing.Point(98, 589)
        Me.txtIDArt.MaxLength = 200
        Me.txtIDArt.Name = "txtIDArt"
        Me.txtIDArt.ReadOnly = True
        Me.txtIDArt.Size = New System.Drawing.Size(64, 20)
        Me.txtIDArt.TabIndex = 364
        Me.txtIDArt.TabStop = False
        Me.txtIDArt.Visible = False
        'panEinzelplatz
        Me.panEinzelplatz.BackColor = System.Drawing.Color.Transparent
        Me.panEinzelplatz.Controls.Add(Me.tabLizenz)
        Me.panEinzelplatz.Controls.Add(Me.Panel1)
        Me.panEinzelplatz.Controls.Add(Me.panEinzelplatzPfad)
        Me.panEinzelplatz.Location = New System.Drawing.Point(6, 17)
        Me.panEinzelplatz.Name = "panEinzelplatz"
        Me.panEinzelplatz.Size = New System.Drawing.Size(740, 542)
        Me.panEinzelplatz.TabIndex = 360
        'tabLizenz
        Me.tabLizenz.Controls.Add(Me.tabLinzenzAboLizenz)
        Me.tabLizenz.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tabLizenz.Controls.Add(Me.tabLizenzEinzelLizenz)
        Me.tabLizenz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabLizenz.Location = New System.Drawing.Point(0, 165)
        Me.tabLizenz.Name = "tabLizenz"
        Me.tabLizenz.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tabLizenz.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabLizenz.ShowToolTips = False
        Me.tabLizenz.Size = New System.Drawing.Size(740, 377)
        Me.tabLizenz.TabIndex = 350
        Me.tabLizenz.TabPageMargins.Left = 0
        UltraTab1.Key = "Abo"
        UltraTab1.TabPage = Me.tabLinzenzAboLizenz
        UltraTab1.Text = "Lizenz RVS / RVE"
        UltraTab3.Key = "Einzelbezug"
        UltraTab3.TabPage = Me.tabLizenzEinzelLizenz
        UltraTab3.Text = "Lizenz Wörterbuch / Einzelbezug"
        Me.tabLizenz.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab3})
        Me.tabLizenz.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        'UltraTabSharedControlsPage2
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(738, 354)
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblLizenzAktivierung)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 134)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(740, 31)
        Me.Panel1.TabIndex = 370
        'lblLizenzAktivierung
        Me.lblLizenzAktivierung.BackColor = System.Drawing.Color.Transparent
        Me.lblLizenzAktivierung.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenzAktivierung.ForeColor = System.Drawing.Color.Red
        Me.lblLizenzAktivierung.Location = New System.Drawing.Point(3, 3)
        Me.lblLizenzAktivierung.Name = "lblLizenzAktivierung"
        Me.lblLizenzAktivierung.Size = New System.Drawing.Size(648, 25)
        Me.lblLizenzAktivierung.TabIndex = 355
        Me.lblLizenzAktivierung.Text = "Für die Nutzung des Readers benötigen Sie mindestens eine aktivierte Lizenz!"
        Me.lblLizenzAktivierung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'panEinzelplatzPfad
        Me.panEinzelplatzPfad.BackColor = System.Drawing.Color.Transparent
        Me.panEinzelplatzPfad.Controls.Add(Me.dtpStartzeit)
        Me.panEinzelplatzPfad.Controls.Add(Me.Label6)
        Me.panEinzelplatzPfad.Controls.Add(Me.Label7)
        Me.panEinzelplatzPfad.Controls.Add(Me.Label8)
        Me.panEinzelplatzPfad.Controls.Add(Me.txtPfad)
        Me.panEinzelplatzPfad.Controls.Add(Me.butPfadSuchen)
        Me.panEinzelplatzPfad.Controls.Add(Me.Label4)
        Me.panEinzelplatzPfad.Dock = System.Windows.Forms.DockStyle.Top
        Me.panEinzelplatzPfad.Location = New System.Drawing.Point(0, 0)
        Me.panEinzelplatzPfad.Name = "panEinzelplatzPfad"
        Me.panEinzelplatzPfad.Size = New System.Drawing.Size(740, 134)
        Me.panEinzelplatzPfad.TabIndex = 363
        'dtpStartzeit
        Me.dtpStartzeit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStartzeit.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpStartzeit.Location = New System.Drawing.Point(148, 103)
        Me.dtpStartzeit.Name = "dtpStartzeit"
        Me.dtpStartzeit.ShowUpDown = True
        Me.dtpStartzeit.Size = New System.Drawing.Size(80, 20)
        Me.dtpStartzeit.TabIndex = 359
        Me.dtpStartzeit.TabStop = False
        'Label6
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(17, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(704, 40)
        Me.Label6.TabIndex = 358
        Me.Label6.Text = "Die Installation der Daten auf einem lokalen Pfad wird empfohlen. Eine Installatio" & _
            "n im Netzwerk erfolgt ohne Unterstützung durch die RENBEDOR!"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label7
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 16)
        Me.Label7.TabIndex = 357
        Me.Label7.Text = "Startzeit UpdateService:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label8
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(17, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(704, 16)
        Me.Label8.TabIndex = 355
        Me.Label8.Text = "Dieser Pfad muß im Netzwerk freigegeben sein, und alle Nutzer des RENBEDOR Reader müsse" & _
            "n Schreibrechte für diesen Ordner besitzen."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtPfad
        Me.txtPfad.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtPfad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPfad.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfad.Location = New System.Drawing.Point(16, 27)
        Me.txtPfad.MaxLength = 200
        Me.txtPfad.Name = "txtPfad"
        Me.txtPfad.Size = New System.Drawing.Size(650, 20)
        Me.txtPfad.TabIndex = 3
        Me.txtPfad.TabStop = False
        'butPfadSuchen
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butPfadSuchen.Appearance = Appearance11
        Me.butPfadSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butPfadSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butPfadSuchen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butPfadSuchen.Location = New System.Drawing.Point(672, 23)
        Me.butPfadSuchen.Name = "butPfadSuchen"
        Me.butPfadSuchen.ShowFocusRect = False
        Me.butPfadSuchen.Size = New System.Drawing.Size(56, 24)
        Me.butPfadSuchen.TabIndex = 4
        Me.butPfadSuchen.TabStop = False
        Me.butPfadSuchen.Text = "Suchen"
        'Label4
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 354
        Me.Label4.Text = "Datenpfad:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtLastDBPfad
        Me.txtLastDBPfad.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtLastDBPfad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastDBPfad.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastDBPfad.Location = New System.Drawing.Point(26, 565)
        Me.txtLastDBPfad.MaxLength = 200
        Me.txtLastDBPfad.Name = "txtLastDBPfad"
        Me.txtLastDBPfad.ReadOnly = True
        Me.txtLastDBPfad.Size = New System.Drawing.Size(416, 20)
        Me.txtLastDBPfad.TabIndex = 359
        Me.txtLastDBPfad.TabStop = False
        Me.txtLastDBPfad.Visible = False
        'butSchreiben
        Appearance13.Image = Global.FenriZo.My.Resources.Resources.picSave32
        Appearance13.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance13.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance13.TextHAlignAsString = "Left"
        Appearance13.TextVAlignAsString = "Middle"
        Me.butSchreiben.Appearance = Appearance13
        Me.butSchreiben.BackColorInternal = System.Drawing.Color.Transparent
        Me.butSchreiben.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSchreiben.ImageSize = New System.Drawing.Size(32, 32)
        Me.butSchreiben.Location = New System.Drawing.Point(550, 565)
        Me.butSchreiben.Name = "butSchreiben"
        Me.butSchreiben.ShowFocusRect = False
        Me.butSchreiben.Size = New System.Drawing.Size(100, 40)
        Me.butSchreiben.TabIndex = 50
        Me.butSchreiben.TabStop = False
        Me.butSchreiben.Text = "Speichern"
        'butBeenden
        Appearance12.Image = Global.FenriZo.My.Resources.Resources.picCloseWindow32
        Appearance12.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance12.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance12.TextHAlignAsString = "Center"
        Appearance12.TextVAlignAsString = "Middle"
        Me.butBeenden.Appearance = Appearance12
        Me.butBeenden.BackColorInternal = System.Drawing.Color.Transparent
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.ImageSize = New System.Drawing.Size(32, 32)
        Me.butBeenden.Location = New System.Drawing.Point(658, 565)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(88, 40)
        Me.butBeenden.TabIndex = 60
        Me.butBeenden.TabStop = False
        Me.butBeenden.Text = "Beenden"
        'txtIDLizenzen
        Me.txtIDLizenzen.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtIDLizenzen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDLizenzen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDLizenzen.Location = New System.Drawing.Point(26, 589)
        Me.txtIDLizenzen.MaxLength = 200
        Me.txtIDLizenzen.Name = "txtIDLizenzen"
        Me.txtIDLizenzen.ReadOnly = True
        Me.txtIDLizenzen.Size = New System.Drawing.Size(64, 20)
        Me.txtIDLizenzen.TabIndex = 368
        Me.txtIDLizenzen.TabStop = False
        Me.txtIDLizenzen.Visible = False
        'UltraTabControl1
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(8, 32)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.ShowToolTips = False
        Me.UltraTabControl1.Size = New System.Drawing.Size(758, 641)
        Me.UltraTabControl1.TabIndex = 344
        Me.UltraTabControl1.TabPageMargins.Left = 0
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Eingabe Lizenz"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab2})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        'UltraTabSharedControlsPage1
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(756, 618)
        '_frmMain_Toolbars_Dock_Area_Top
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(774, 32)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        'MainUltraToolbarsManager
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.LockToolbars = True
        Me.MainUltraToolbarsManager.MenuAnimationStyle = Infragistics.Win.UltraWinToolbars.MenuAnimationStyle.Slide
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet1)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        ButtonTool5.SharedPropsInternal.Caption = "butDetail"
        ButtonTool5.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5})
        Me.MainUltraToolbarsManager.UseLargeImagesOnToolbar = True
        '_MainForm_Toolbars_Dock_Area_Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 673)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(774, 8)
        Me._MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '_MainForm_Toolbars_Dock_Area_Left
        Me._MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 32)
        Me._MainForm_Toolbars_Dock_Area_Left.Name = "_MainForm_Toolbars_Dock_Area_Left"
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 641)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '_MainForm_Toolbars_Dock_Area_Right
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(766, 32)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 641)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        'Label2
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 345
        Me.Label2.Text = "Startzeit UpdateService:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label3
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(48, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(704, 16)
        Me.Label3.TabIndex = 343
        Me.Label3.Text = "Dieser Pfad muß im Netzwerk freigegeben sein, und alle Nutzer des RENBEDOR Reader müsse" & _
            "n Schreibrechte für diesen Ordner besitzen."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label5
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(48, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(704, 40)
        Me.Label5.TabIndex = 352
        Me.Label5.Text = "Die Installation der Daten auf einem lokalen Pfad wird empfohlen. Eine Installatio" & _
            "n im Netzwerk erfolgt ohne Unterstützung durch die RENBEDOR!"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'UltraButton1
        Appearance14.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance14.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance14.TextHAlignAsString = "Center"
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraButton1.Appearance = Appearance14
        Me.UltraButton1.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraButton1.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.UltraButton1.ImageSize = New System.Drawing.Size(24, 24)
        Me.UltraButton1.Location = New System.Drawing.Point(48, 312)
        Me.UltraButton1.Name = "UltraButton1"
        Me.UltraButton1.ShowFocusRect = False
        Me.UltraButton1.Size = New System.Drawing.Size(128, 40)
        Me.UltraButton1.TabIndex = 351
        Me.UltraButton1.TabStop = False
        Me.UltraButton1.Text = "Proxy Einstellungen"
        'butLizenzEdit
        Appearance25.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        Appearance25.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance25.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butLizenzEdit.Appearance = Appearance25
        Me.butLizenzEdit.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzEdit.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butLizenzEdit.ImageSize = New System.Drawing.Size(24, 24)
        Me.butLizenzEdit.Location = New System.Drawing.Point(8, 176)
        Me.butLizenzEdit.Name = "butLizenzEdit"
        Me.butLizenzEdit.ShowFocusRect = False
        Me.butLizenzEdit.Size = New System.Drawing.Size(32, 32)
        Me.butLizenzEdit.TabIndex = 3
        Me.butLizenzEdit.TabStop = False
        'UltraButton2
        Appearance26.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance26.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.UltraButton2.Appearance = Appearance26
        Me.UltraButton2.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraButton2.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.UltraButton2.ImageSize = New System.Drawing.Size(24, 24)
        Me.UltraButton2.Location = New System.Drawing.Point(712, 24)
        Me.UltraButton2.Name = "UltraButton2"
        Me.UltraButton2.ShowFocusRect = False
        Me.UltraButton2.Size = New System.Drawing.Size(56, 24)
        Me.UltraButton2.TabIndex = 1
        Me.UltraButton2.TabStop = False
        Me.UltraButton2.Text = "Suchen"
        'lblLokaleDB
        Me.lblLokaleDB.BackColor = System.Drawing.Color.Transparent
        Me.lblLokaleDB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLokaleDB.Location = New System.Drawing.Point(48, 128)
        Me.lblLokaleDB.Name = "lblLokaleDB"
        Me.lblLokaleDB.Size = New System.Drawing.Size(96, 16)
        Me.lblLokaleDB.TabIndex = 320
        Me.lblLokaleDB.Text = "Lizenzen:"
        Me.lblLokaleDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblBezeichnung
        Me.lblBezeichnung.BackColor = System.Drawing.Color.Transparent
        Me.lblBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBezeichnung.Location = New System.Drawing.Point(48, 8)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(96, 16)
        Me.lblBezeichnung.TabIndex = 317
        Me.lblBezeichnung.Text = "Datenpfad:"
        Me.lblBezeichnung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TextBox1
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(48, 24)
        Me.TextBox1.MaxLength = 200
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(656, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.TabStop = False
        'dgLizenzen
        Me.dgLizenzen.AlternatingRows = True
        Me.dgLizenzen.BackColor = System.Drawing.Color.White
        Me.dgLizenzen.GroupByCaption = ""
        Me.dgLizenzen.Images.Add(CType(resources.GetObject("dgLizenzen.Images"), System.Drawing.Image))
        Me.dgLizenzen.Location = New System.Drawing.Point(48, 144)
        Me.dgLizenzen.Name = "dgLizenzen"
        Me.dgLizenzen.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.dgLizenzen.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.dgLizenzen.PreviewInfo.ZoomFactor = 75
        Me.dgLizenzen.PrintInfo.MeasurementDevice = C1.Win.C1TrueDBGrid.PrintInfo.MeasurementDeviceEnum.Screen
        Me.dgLizenzen.PrintInfo.MeasurementPrinterName = Nothing
        Me.dgLizenzen.PrintInfo.PageSettings = CType(resources.GetObject("dgLizenzen.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.dgLizenzen.PropBag = resources.GetString("dgLizenzen.PropBag")
        Me.dgLizenzen.Size = New System.Drawing.Size(720, 160)
        Me.dgLizenzen.TabIndex = 5
        Me.dgLizenzen.UseCompatibleTextRendering = False
        'UltraButton3
        Appearance27.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        Appearance27.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance27.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance27.TextHAlignAsString = "Left"
        Appearance27.TextVAlignAsString = "Middle"
        Me.UltraButton3.Appearance = Appearance27
        Me.UltraButton3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraButton3.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.UltraButton3.ImageSize = New System.Drawing.Size(24, 24)
        Me.UltraButton3.Location = New System.Drawing.Point(584, 312)
        Me.UltraButton3.Name = "UltraButton3"
        Me.UltraButton3.ShowFocusRect = False
        Me.UltraButton3.Size = New System.Drawing.Size(88, 40)
        Me.UltraButton3.TabIndex = 6
        Me.UltraButton3.TabStop = False
        Me.UltraButton3.Text = "Schreiben"
        'UltraButton4
        Appearance28.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        Appearance28.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance28.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance28.TextHAlignAsString = "Left"
        Appearance28.TextVAlignAsString = "Middle"
        Me.UltraButton4.Appearance = Appearance28
        Me.UltraButton4.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraButton4.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.UltraButton4.ImageSize = New System.Drawing.Size(24, 24)
        Me.UltraButton4.Location = New System.Drawing.Point(680, 312)
        Me.UltraButton4.Name = "UltraButton4"
        Me.UltraButton4.ShowFocusRect = False
        Me.UltraButton4.Size = New System.Drawing.Size(88, 40)
        Me.UltraButton4.TabIndex = 7
        Me.UltraButton4.TabStop = False
        Me.UltraButton4.Text = "Beenden"
        'butLizenzDelete
        Appearance29.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        Appearance29.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance29.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butLizenzDelete.Appearance = Appearance29
        Me.butLizenzDelete.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzDelete.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butLizenzDelete.ImageSize = New System.Drawing.Size(24, 24)
        Me.butLizenzDelete.Location = New System.Drawing.Point(8, 208)
        Me.butLizenzDelete.Name = "butLizenzDelete"
        Me.butLizenzDelete.ShowFocusRect = False
        Me.butLizenzDelete.Size = New System.Drawing.Size(32, 32)
        Me.butLizenzDelete.TabIndex = 4
        Me.butLizenzDelete.TabStop = False
        'butLizenzNeu
        Appearance30.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        Appearance30.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance30.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butLizenzNeu.Appearance = Appearance30
        Me.butLizenzNeu.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzNeu.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butLizenzNeu.ImageSize = New System.Drawing.Size(24, 24)
        Me.butLizenzNeu.Location = New System.Drawing.Point(8, 144)
        Me.butLizenzNeu.Name = "butLizenzNeu"
        Me.butLizenzNeu.ShowFocusRect = False
        Me.butLizenzNeu.Size = New System.Drawing.Size(32, 32)
        Me.butLizenzNeu.TabIndex = 2
        Me.butLizenzNeu.TabStop = False
        'frmDBEingabe
        Me.ClientSize = New System.Drawing.Size(774, 681)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmDBEingabe"
        Me.tabLinzenzAboLizenz.ResumeLayout(False)
        Me.tabLinzenzAboLizenz.PerformLayout()
        Me.panSeitennavigation.ResumeLayout(False)
        Me.panSeitennavigation.PerformLayout()
        Me.tabLizenzEinzelLizenz.ResumeLayout(False)
        Me.tabLizenzEinzelLizenz.PerformLayout()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        Me.panEinzelplatz.ResumeLayout(False)
        CType(Me.tabLizenz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLizenz.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.panEinzelplatzPfad.ResumeLayout(False)
        Me.panEinzelplatzPfad.PerformLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
