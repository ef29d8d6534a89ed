' Stand-in for Infragistics.Win.UltraWinProgressBar.UltraProgressBar (Infragistics is not
' available here): a control that draws the filled part of Value/Maximum and its Text on top.
Namespace Global.Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits System.Windows.Forms.Control

        Private intMaximum As Integer = 100
        Private intValue As Integer
        Private intStep As Integer = 1
        Private WithEvents objFillAppearance As New Infragistics.Win.Appearance
        Private enmUseFlatMode As Infragistics.Win.DefaultableBoolean

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Property Maximum() As Integer
            Get
                Return intMaximum
            End Get
            Set(ByVal value As Integer)
                intMaximum = value
                If intValue > intMaximum Then intValue = intMaximum
                Invalidate()
            End Set
        End Property

        ''' <summary>Position between 0 and Maximum; another value throws, as the original does.</summary>
        Public Property Value() As Integer
            Get
                Return intValue
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value > intMaximum Then
                    Throw New ArgumentOutOfRangeException("Value", value, "Value liegt außerhalb von 0 bis Maximum.")
                End If
                intValue = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Step is only stored here and nothing reads it, whereas in Infragistics it is the amount
        ''' PerformStep adds to Value.
        ''' </summary>
        Public Property [Step]() As Integer
            Get
                Return intStep
            End Get
            Set(ByVal value As Integer)
                intStep = value
            End Set
        End Property

        Public Property FillAppearance() As Infragistics.Win.Appearance
            Get
                Return objFillAppearance
            End Get
            Set(ByVal value As Infragistics.Win.Appearance)
                objFillAppearance = value
                Invalidate()
            End Set
        End Property

        Public Property UseFlatMode() As Infragistics.Win.DefaultableBoolean
            Get
                Return enmUseFlatMode
            End Get
            Set(ByVal value As Infragistics.Win.DefaultableBoolean)
                enmUseFlatMode = value
                Invalidate()
            End Set
        End Property

        Private Sub objFillAppearance_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles objFillAppearance.Changed
            Invalidate()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim rctInnen As New Rectangle(0, 0, Width - 1, Height - 1)
            e.Graphics.Clear(SystemColors.Window)
            If intMaximum > 0 AndAlso intValue > 0 Then
                Dim intBreite As Integer = CInt(CLng(rctInnen.Width) * intValue \ intMaximum)
                ' The filled part always uses the system highlight brush, and only the bold font
                ' setting of FillAppearance is read; in Infragistics, FillAppearance sets the look
                ' of the filled part.
                e.Graphics.FillRectangle(SystemBrushes.Highlight, 0, 0, intBreite, Height)
            End If
            e.Graphics.DrawRectangle(SystemPens.ControlDark, rctInnen)
            If objFillAppearance.FontData.BoldAsString = "True" Then
                Using fntFett As New Font(Font, FontStyle.Bold)
                    TextZeichnen(e.Graphics, fntFett)
                End Using
            Else
                TextZeichnen(e.Graphics, Font)
            End If
        End Sub

        Private Sub TextZeichnen(ByVal g As Graphics, ByVal fntText As Font)
            TextRenderer.DrawText(g, Text, fntText, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

End Namespace
