' Stand-in for the Infragistics tab control (Infragistics.Win.UltraWinTabControl), which is not
' available here: a control holding a System.Windows.Forms.TabControl with one tab per UltraTab
' of Tabs (its TabPage and Text); the controls of the shared controls page are shown on every tab.
Namespace Global.Infragistics.Win.UltraWinTabControl

    Public Enum ViewStyle
        Office2007
    End Enum

    Public Class UltraTabPageControl
        Inherits System.Windows.Forms.Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits System.Windows.Forms.Panel
    End Class

    Public Class UltraTab
        Private strKey As String = ""
        Private strText As String = ""
        Private objTabPage As UltraTabPageControl

        Public Property Key() As String
            Get
                Return strKey
            End Get
            Set(ByVal value As String)
                strKey = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return strText
            End Get
            Set(ByVal value As String)
                strText = value
            End Set
        End Property

        Public Property TabPage() As UltraTabPageControl
            Get
                Return objTabPage
            End Get
            Set(ByVal value As UltraTabPageControl)
                objTabPage = value
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraTab)

        Public Sub AddRange(ByVal arrTabs() As UltraTab)
            For Each objTab As UltraTab In arrTabs
                Add(objTab)
            Next
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private WithEvents tabAnzeige As New System.Windows.Forms.TabControl
        Private objTabs As New UltraTabsCollection
        Private objSharedPage As UltraTabSharedControlsPage
        Private lstShared As New List(Of Control)
        Private objMargins As New Infragistics.Win.Margins
        Private enmShowTabListButton As Infragistics.Win.DefaultableBoolean
        Private bolShowToolTips As Boolean = True
        Private enmViewStyle As ViewStyle

        Public Sub New()
            Controls.Add(tabAnzeige)
        End Sub

        ' The tabs fill the control; set here rather than by Dock, because the designer resumes
        ' layout without performing it.
        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            tabAnzeige.Bounds = ClientRectangle
        End Sub

        Public ReadOnly Property Tabs() As UltraTabsCollection
            Get
                Return objTabs
            End Get
        End Property

        Public ReadOnly Property SharedControls() As List(Of Control)
            Get
                Return lstShared
            End Get
        End Property

        Public Property SharedControlsPage() As UltraTabSharedControlsPage
            Get
                Return objSharedPage
            End Get
            Set(ByVal value As UltraTabSharedControlsPage)
                objSharedPage = value
            End Set
        End Property

        ''' <summary>
        ''' These settings are only stored: no tab list button appears, and ViewStyle and
        ''' TabPageMargins likewise leave the look and layout of the tabs unchanged, unlike
        ''' Infragistics, where they change how the control is drawn.
        ''' </summary>
        Public Property ShowTabListButton() As Infragistics.Win.DefaultableBoolean
            Get
                Return enmShowTabListButton
            End Get
            Set(ByVal value As Infragistics.Win.DefaultableBoolean)
                enmShowTabListButton = value
            End Set
        End Property

        Public Property ShowToolTips() As Boolean
            Get
                Return bolShowToolTips
            End Get
            Set(ByVal value As Boolean)
                bolShowToolTips = value
                tabAnzeige.ShowToolTips = value
            End Set
        End Property

        Public ReadOnly Property TabPageMargins() As Infragistics.Win.Margins
            Get
                Return objMargins
            End Get
        End Property

        Public Property ViewStyle() As ViewStyle
            Get
                Return enmViewStyle
            End Get
            Set(ByVal value As ViewStyle)
                enmViewStyle = value
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Builds one tab per UltraTab and puts its page control into it.</summary>
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            If objSharedPage IsNot Nothing Then
                For Each ctlShared As Control In objSharedPage.Controls
                    If Not lstShared.Contains(ctlShared) Then lstShared.Add(ctlShared)
                Next
            End If
            For Each objTab As UltraTab In objTabs
                ' The TabControl's pages are created once, here; an UltraTab added to Tabs after
                ' EndInit gets no page in this stub, whereas the Infragistics control shows tabs
                ' added to its collection at any time.
                Dim tpSeite As New System.Windows.Forms.TabPage(objTab.Text)
                If objTab.TabPage IsNot Nothing Then
                    objTab.TabPage.Dock = DockStyle.Fill
                    tpSeite.Controls.Add(objTab.TabPage)
                End If
                tabAnzeige.TabPages.Add(tpSeite)
            Next
            SharedControlsZeigen()
        End Sub

        Private Sub tabAnzeige_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabAnzeige.SelectedIndexChanged
            SharedControlsZeigen()
        End Sub

        ''' <summary>Moves the shared controls onto the page of the selected tab.</summary>
        Private Sub SharedControlsZeigen()
            Dim intIndex As Integer = tabAnzeige.SelectedIndex
            If intIndex < 0 OrElse intIndex >= objTabs.Count Then Exit Sub
            Dim objPage As UltraTabPageControl = objTabs(intIndex).TabPage
            If objPage Is Nothing Then Exit Sub
            For Each ctlShared As Control In lstShared
                objPage.Controls.Add(ctlShared)
                ctlShared.BringToFront()
            Next
        End Sub
    End Class

End Namespace
