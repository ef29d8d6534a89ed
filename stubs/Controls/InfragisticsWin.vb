' Stand-in for the Infragistics Windows Forms base library (Infragistics.Win): the appearance
' object and the enums the FenriZo forms set on their controls. Infragistics is not available
' here; this is a small replacement built on System.Windows.Forms.
Namespace Global.Infragistics.Win

    Public Enum HAlign
        Right
        Center
    End Enum

    Public Enum VAlign
        Middle
    End Enum

    Public Enum UIElementButtonStyle
        Office2003ToolbarButton
        ButtonSoft
        WindowsVistaButton
        VisualStudio2005Button
    End Enum

    Public Enum DefaultableBoolean
        [True]
        [False]
    End Enum

    Public Class FontData
        Private strBold As String = ""
        Friend Event Changed As EventHandler
        ''' <summary>
        ''' Setting it only raises Changed; nothing in these stubs makes any text bold, while in
        ''' Infragistics "True" does.
        ''' </summary>
        Public Property BoldAsString() As String
            Get
                Return strBold
            End Get
            Set(ByVal value As String)
                strBold = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>Look of a control part; the control that uses it follows every change.</summary>
    Public Class Appearance
        Private objImage As Object
        Private enmImageHAlign As HAlign = HAlign.Center
        Private enmImageVAlign As VAlign = VAlign.Middle
        Private strTextHAlign As String = "Center"
        Private strTextVAlign As String = "Middle"
        Private colBack As Color = Color.Empty
        Private WithEvents objFontData As New FontData
        Friend Event Changed As EventHandler

        Private Sub Geaendert()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Private Sub objFontData_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles objFontData.Changed
            Geaendert()
        End Sub

        Public Property Image() As Object
            Get
                Return objImage
            End Get
            Set(ByVal value As Object)
                objImage = value
                Geaendert()
            End Set
        End Property

        Public Property ImageHAlign() As HAlign
            Get
                Return enmImageHAlign
            End Get
            Set(ByVal value As HAlign)
                enmImageHAlign = value
                Geaendert()
            End Set
        End Property

        Public Property ImageVAlign() As VAlign
            Get
                Return enmImageVAlign
            End Get
            Set(ByVal value As VAlign)
                enmImageVAlign = value
                Geaendert()
            End Set
        End Property

        Public Property TextHAlignAsString() As String
            Get
                Return strTextHAlign
            End Get
            Set(ByVal value As String)
                strTextHAlign = value
                Geaendert()
            End Set
        End Property

        Public Property TextVAlignAsString() As String
            Get
                Return strTextVAlign
            End Get
            Set(ByVal value As String)
                strTextVAlign = value
                Geaendert()
            End Set
        End Property

        Public Property BackColor() As Color
            Get
                Return colBack
            End Get
            Set(ByVal value As Color)
                colBack = value
                Geaendert()
            End Set
        End Property

        Public ReadOnly Property FontData() As FontData
            Get
                Return objFontData
            End Get
        End Property

        ''' <summary>Image alignment as a ContentAlignment (image aligns vertically in the middle).</summary>
        Friend Function ImageAlign() As ContentAlignment
            If enmImageHAlign = HAlign.Right Then Return ContentAlignment.MiddleRight
            Return ContentAlignment.MiddleCenter
        End Function

        ''' <summary>
        ''' Only the horizontal text alignment counts; TextVAlignAsString is ignored and text is
        ''' always centred vertically, whereas Infragistics applies both alignments.
        ''' </summary>
        Friend Function TextAlign() As ContentAlignment
            Select Case strTextHAlign
                Case "Left"
                    Return ContentAlignment.MiddleLeft
                Case "Right"
                    Return ContentAlignment.MiddleRight
                Case Else
                    Return ContentAlignment.MiddleCenter
            End Select
        End Function
    End Class

    Public Class Margins
        Private intLeft As Integer
        Public Property Left() As Integer
            Get
                Return intLeft
            End Get
            Set(ByVal value As Integer)
                intLeft = value
            End Set
        End Property
    End Class

End Namespace
