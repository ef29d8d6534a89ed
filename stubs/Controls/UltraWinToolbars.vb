' Stand-in for the Infragistics toolbar manager (Infragistics.Win.UltraWinToolbars), which is not
' available here. The forms define no toolbar that they use: the manager only carries the
' designer's settings, and each dock area is an empty panel docked at its form edge.
Namespace Global.Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum MenuAnimationStyle
        Slide
        UnfoldDown
    End Enum

    Public Enum FileMenuStyle
        None
    End Enum

    Public Enum ToolbarStyle
        Office2007
    End Enum

    Public Class OptionSet
        Private strKey As String
        Public Sub New(ByVal key As String)
            strKey = key
        End Sub
    End Class

    Public Class ToolBase
        Private strKey As String
        Private objSharedProps As New SharedProps
        Public Sub New(ByVal key As String)
            strKey = key
        End Sub
        Public ReadOnly Property SharedPropsInternal() As SharedProps
            Get
                Return objSharedProps
            End Get
        End Property
    End Class

    Public Class SharedProps
        Private strCaption As String = ""
        Private enmShortcut As Shortcut
        Public Property Caption() As String
            Get
                Return strCaption
            End Get
            Set(ByVal value As String)
                strCaption = value
            End Set
        End Property
        ''' <summary>
        ''' The shortcut is only stored, so pressing it does nothing in this stub; in Infragistics,
        ''' the key combination runs the tool it belongs to.
        ''' </summary>
        Public Property Shortcut() As Shortcut
            Get
                Return enmShortcut
            End Get
            Set(ByVal value As Shortcut)
                enmShortcut = value
            End Set
        End Property
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class ToolsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ToolBase)
        Public Sub AddRange(ByVal arrTools() As ToolBase)
            For Each objTool As ToolBase In arrTools
                Add(objTool)
            Next
        End Sub
    End Class

    Public Class VisibleSetting
        Private bolVisible As Boolean = True
        Public Property Visible() As Boolean
            Get
                Return bolVisible
            End Get
            Set(ByVal value As Boolean)
                bolVisible = value
            End Set
        End Property
    End Class

    Public Class Ribbon
        Inherits VisibleSetting
        Private enmFileMenuStyle As FileMenuStyle
        Private objQuickAccessToolbar As New VisibleSetting
        Private objApplicationMenu As New VisibleSetting
        Public Property FileMenuStyle() As FileMenuStyle
            Get
                Return enmFileMenuStyle
            End Get
            Set(ByVal value As FileMenuStyle)
                enmFileMenuStyle = value
            End Set
        End Property
        Public ReadOnly Property QuickAccessToolbar() As VisibleSetting
            Get
                Return objQuickAccessToolbar
            End Get
        End Property
        Public ReadOnly Property ApplicationMenu() As VisibleSetting
            Get
                Return objApplicationMenu
            End Get
        End Property
    End Class

    Public Class UltraToolbarsManager
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private intDesignerFlags As Integer
        Private ctlDockWithinContainer As Control
        Private typDockWithinContainerBaseType As Type
        Private colImageTransparentColor As Color
        Private bolLockToolbars As Boolean
        Private enmMenuAnimationStyle As MenuAnimationStyle
        Private bolOffice2007UICompatibility As Boolean
        Private lstOptionSets As New List(Of OptionSet)
        Private objRibbon As New Ribbon
        Private strSettingsKey As String = ""
        Private intShowFullMenusDelay As Integer
        Private enmStyle As ToolbarStyle
        Private objTools As New ToolsCollection
        Private bolUseLargeImagesOnToolbar As Boolean

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property DesignerFlags() As Integer
            Get
                Return intDesignerFlags
            End Get
            Set(ByVal value As Integer)
                intDesignerFlags = value
            End Set
        End Property

        Public Property DockWithinContainer() As Control
            Get
                Return ctlDockWithinContainer
            End Get
            Set(ByVal value As Control)
                ctlDockWithinContainer = value
            End Set
        End Property

        Public Property DockWithinContainerBaseType() As Type
            Get
                Return typDockWithinContainerBaseType
            End Get
            Set(ByVal value As Type)
                typDockWithinContainerBaseType = value
            End Set
        End Property

        Public Property ImageTransparentColor() As Color
            Get
                Return colImageTransparentColor
            End Get
            Set(ByVal value As Color)
                colImageTransparentColor = value
            End Set
        End Property

        Public Property LockToolbars() As Boolean
            Get
                Return bolLockToolbars
            End Get
            Set(ByVal value As Boolean)
                bolLockToolbars = value
            End Set
        End Property

        Public Property MenuAnimationStyle() As MenuAnimationStyle
            Get
                Return enmMenuAnimationStyle
            End Get
            Set(ByVal value As MenuAnimationStyle)
                enmMenuAnimationStyle = value
            End Set
        End Property

        Public Property Office2007UICompatibility() As Boolean
            Get
                Return bolOffice2007UICompatibility
            End Get
            Set(ByVal value As Boolean)
                bolOffice2007UICompatibility = value
            End Set
        End Property

        Public ReadOnly Property OptionSets() As List(Of OptionSet)
            Get
                Return lstOptionSets
            End Get
        End Property

        Public ReadOnly Property Ribbon() As Ribbon
            Get
                Return objRibbon
            End Get
        End Property

        ''' <summary>
        ''' The key is only stored, and no toolbar settings are saved or loaded under it here;
        ''' Infragistics uses it to persist the user's toolbar customizations.
        ''' </summary>
        Public Property SettingsKey() As String
            Get
                Return strSettingsKey
            End Get
            Set(ByVal value As String)
                strSettingsKey = value
            End Set
        End Property

        Public Property ShowFullMenusDelay() As Integer
            Get
                Return intShowFullMenusDelay
            End Get
            Set(ByVal value As Integer)
                intShowFullMenusDelay = value
            End Set
        End Property

        Public Property Style() As ToolbarStyle
            Get
                Return enmStyle
            End Get
            Set(ByVal value As ToolbarStyle)
                enmStyle = value
            End Set
        End Property

        Public ReadOnly Property Tools() As ToolsCollection
            Get
                Return objTools
            End Get
        End Property

        Public Property UseLargeImagesOnToolbar() As Boolean
            Get
                Return bolUseLargeImagesOnToolbar
            End Get
            Set(ByVal value As Boolean)
                bolUseLargeImagesOnToolbar = value
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' The body is empty, so nothing is built from Tools, Ribbon or the other settings when the
        ''' designer's initialization ends; Infragistics builds and docks its toolbars from them at
        ''' that point.
        ''' </summary>
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraToolbarsDockArea
        Inherits System.Windows.Forms.Control

        Private enmDockedPosition As DockedPosition
        Private intInitialResizeAreaExtent As Integer
        Private objToolbarsManager As UltraToolbarsManager

        ''' <summary>Docks the (empty) area at its form edge, keeping the designer's extent.</summary>
        Public Property DockedPosition() As DockedPosition
            Get
                Return enmDockedPosition
            End Get
            Set(ByVal value As DockedPosition)
                enmDockedPosition = value
                Select Case value
                    Case DockedPosition.Top
                        Dock = DockStyle.Top
                    Case DockedPosition.Bottom
                        Dock = DockStyle.Bottom
                    Case DockedPosition.Left
                        Dock = DockStyle.Left
                    Case DockedPosition.Right
                        Dock = DockStyle.Right
                End Select
            End Set
        End Property

        Public Property InitialResizeAreaExtent() As Integer
            Get
                Return intInitialResizeAreaExtent
            End Get
            Set(ByVal value As Integer)
                intInitialResizeAreaExtent = value
            End Set
        End Property

        Public Property ToolbarsManager() As UltraToolbarsManager
            Get
                Return objToolbarsManager
            End Get
            Set(ByVal value As UltraToolbarsManager)
                objToolbarsManager = value
            End Set
        End Property
    End Class

End Namespace
