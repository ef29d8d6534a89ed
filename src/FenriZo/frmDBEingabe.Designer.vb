<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBEingabe
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.RENBEDORIcon
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents butPfadSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents panEinzelplatz As System.Windows.Forms.Panel
    Friend WithEvents txtPfad As System.Windows.Forms.TextBox
    Friend WithEvents butLizenzLeeren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents panEinzelplatzPfad As System.Windows.Forms.Panel
    Friend WithEvents panSeitennavigation As System.Windows.Forms.Panel
    Friend WithEvents butNavNext As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butNavPrev As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtIDArt As System.Windows.Forms.TextBox
    Friend WithEvents txtIDINTProduktgruppe As System.Windows.Forms.TextBox
    Friend WithEvents txtProduktgruppe As System.Windows.Forms.TextBox
    Friend WithEvents lblProduktgruppe As System.Windows.Forms.Label
    Friend WithEvents txtLizenzanzahl As System.Windows.Forms.TextBox
    Friend WithEvents txtIDAnzahl As System.Windows.Forms.TextBox
    Friend WithEvents txtAnzahlMax As System.Windows.Forms.TextBox
    Friend WithEvents txtIDLizenzen As System.Windows.Forms.TextBox
    Friend WithEvents butNavNew As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtAnzahlAktuell As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tabLizenz As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tabLinzenzAboLizenz As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabLizenzEinzelLizenz As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butAppLizenzLeeren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtAppName As System.Windows.Forms.TextBox
    Friend WithEvents butAppProxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAppAutomatischeAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAppLizenzkey As System.Windows.Forms.TextBox
    Friend WithEvents butAppAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents butAppManuelleAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtAppOrt As System.Windows.Forms.TextBox
    Friend WithEvents butAppClipboardLizenz As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtAppFreischaltung As System.Windows.Forms.TextBox
    Friend WithEvents txtAppRegistrierung As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtAppIDMachine As System.Windows.Forms.TextBox
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblLizenzAktivierung As System.Windows.Forms.Label
    Friend WithEvents lblLizenzkeyZusatz As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UltraButton1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLizenzEdit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraButton2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblLokaleDB As System.Windows.Forms.Label
    Friend WithEvents lblBezeichnung As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents dgLizenzen As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents UltraButton3 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraButton4 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLizenzDelete As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLizenzNeu As Infragistics.Win.Misc.UltraButton
    Friend WithEvents dtpStartzeit As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtLizenzkeyZusatz As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents lblFreischaltung As System.Windows.Forms.Label
    Friend WithEvents txtLizenzkey As System.Windows.Forms.TextBox
    Friend WithEvents txtFreischaltung As System.Windows.Forms.TextBox
    Friend WithEvents butAutomatischeAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblRechnerID As System.Windows.Forms.Label
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtIDMachine As System.Windows.Forms.TextBox
    Friend WithEvents lblRegistrierung As System.Windows.Forms.Label
    Friend WithEvents txtRegistrierung As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLizenzkey As System.Windows.Forms.Label
    Friend WithEvents butClipboardLizenz As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butManuelleAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butProxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLastDBPfad As System.Windows.Forms.TextBox
    Friend WithEvents butSchreiben As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
End Class
