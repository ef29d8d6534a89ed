' Stand-in for Infragistics.Win.Misc.UltraButton (Infragistics is not available here): a
' System.Windows.Forms.Button that shows the image of its Appearance beside its text and raises
' Click.
Namespace Global.Infragistics.Win.Misc

    Public Class UltraButton
        Inherits System.Windows.Forms.Button

        Private WithEvents objAppearance As New Infragistics.Win.Appearance
        Private enmButtonStyle As Infragistics.Win.UIElementButtonStyle
        Private sizImage As New Size(16, 16)
        Private bolShowFocusRect As Boolean = True

        Public Property Appearance() As Infragistics.Win.Appearance
            Get
                Return objAppearance
            End Get
            Set(ByVal value As Infragistics.Win.Appearance)
                objAppearance = value
                AppearanceAnwenden()
            End Set
        End Property

        Public Property BackColorInternal() As Color
            Get
                Return BackColor
            End Get
            Set(ByVal value As Color)
                BackColor = value
            End Set
        End Property

        Public Property ButtonStyle() As Infragistics.Win.UIElementButtonStyle
            Get
                Return enmButtonStyle
            End Get
            Set(ByVal value As Infragistics.Win.UIElementButtonStyle)
                ' Only stored; the button keeps the standard Windows Forms look, whereas
                ' UltraButton draws itself in the chosen style.
                enmButtonStyle = value
            End Set
        End Property

        Public Property ImageSize() As Size
            Get
                Return sizImage
            End Get
            Set(ByVal value As Size)
                sizImage = value
                AppearanceAnwenden()
            End Set
        End Property

        Public Property ShowFocusRect() As Boolean
            Get
                Return bolShowFocusRect
            End Get
            Set(ByVal value As Boolean)
                bolShowFocusRect = value
            End Set
        End Property

        Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
            Get
                Return bolShowFocusRect AndAlso MyBase.ShowFocusCues
            End Get
        End Property

        Private Sub objAppearance_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles objAppearance.Changed
            AppearanceAnwenden()
        End Sub

        ''' <summary>Shows the Appearance's image at ImageSize and aligns image and text.</summary>
        Private Sub AppearanceAnwenden()
            Dim imgBild As Image = TryCast(objAppearance.Image, Image)
            If imgBild IsNot Nothing AndAlso sizImage.Width > 0 AndAlso sizImage.Height > 0 Then
                imgBild = New Bitmap(imgBild, sizImage)
            End If
            Image = imgBild
            ImageAlign = objAppearance.ImageAlign()
            TextAlign = objAppearance.TextAlign()
        End Sub

    End Class

End Namespace
