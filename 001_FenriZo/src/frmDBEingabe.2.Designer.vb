Partial Class frmDBEingabe
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgLizenzen As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents UltraButton3 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraButton4 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLizenzDelete As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLizenzNeu As Infragistics.Win.Misc.UltraButton
    Friend WithEvents dtpStartzeit As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtLizenzkeyZusatz As System.Windows.Forms.TextBox
End Class
