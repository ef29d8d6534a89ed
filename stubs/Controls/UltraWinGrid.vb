' Stand-in for Infragistics.Win.UltraWinGrid.UltraGrid (Infragistics is not available here): a
' System.Windows.Forms.DataGridView that shows its DataSource, raises InitializeLayout when the
' source is set, and applies the layout's Override settings and the columns' Hidden,
' Header.Caption and Width to the shown grid.
Namespace Global.Infragistics.Win.UltraWinGrid

    Public Enum FixedHeaderIndicator
        None
    End Enum

    Public Enum HeaderClickAction
        SortMulti
    End Enum

    Public Enum RowConnectorStyle
        Solid
    End Enum

    Public Enum ScrollBounds
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        Immediate
    End Enum

    Public Enum ViewStyle
        SingleBand
    End Enum

    Public Enum AllowAddNew
        No
    End Enum

    Public Enum CellClickAction
        RowSelect
    End Enum

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Private objLayout As UltraGridLayout
        Public Sub New(ByVal layout As UltraGridLayout)
            objLayout = layout
        End Sub
        Public ReadOnly Property Layout() As UltraGridLayout
            Get
                Return objLayout
            End Get
        End Property
    End Class

    Public Class ColumnHeader
        Private objSpalte As UltraGridColumn
        Friend strCaption As String
        Friend Sub New(ByVal spalte As UltraGridColumn)
            objSpalte = spalte
        End Sub
        Public Property Caption() As String
            Get
                If strCaption IsNot Nothing Then Return strCaption
                Return objSpalte.Spalte.HeaderText
            End Get
            Set(ByVal value As String)
                strCaption = value
                objSpalte.Anwenden()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Settings of the column at one position. They are kept and applied again whenever the grid
    ''' makes its columns anew (on binding and when its window is created).
    ''' </summary>
    Public Class UltraGridColumn
        Private dgGrid As UltraGrid
        Private intIndex As Integer
        Private bolHidden As Nullable(Of Boolean)
        Private intWidth As Nullable(Of Integer)
        Private objHeader As ColumnHeader

        Friend Sub New(ByVal grid As UltraGrid, ByVal index As Integer)
            dgGrid = grid
            intIndex = index
            objHeader = New ColumnHeader(Me)
        End Sub

        Friend ReadOnly Property Spalte() As DataGridViewColumn
            Get
                Return dgGrid.Columns(intIndex)
            End Get
        End Property

        Friend Sub Anwenden()
            If intIndex >= dgGrid.Columns.Count Then Exit Sub
            If bolHidden.HasValue Then Spalte.Visible = Not bolHidden.Value
            If objHeader.strCaption IsNot Nothing Then Spalte.HeaderText = objHeader.strCaption
            If intWidth.HasValue Then Spalte.Width = intWidth.Value
        End Sub

        Public Property Hidden() As Boolean
            Get
                Return Not Spalte.Visible
            End Get
            Set(ByVal value As Boolean)
                bolHidden = value
                Anwenden()
            End Set
        End Property

        Public ReadOnly Property Header() As ColumnHeader
            Get
                Return objHeader
            End Get
        End Property

        Public Property Width() As Integer
            Get
                Return Spalte.Width
            End Get
            Set(ByVal value As Integer)
                intWidth = value
                Anwenden()
            End Set
        End Property
    End Class

    Public Class UltraGridBand
        Private dgGrid As UltraGrid
        Private dicSpalten As New Dictionary(Of Integer, UltraGridColumn)
        Friend Sub New(ByVal grid As UltraGrid)
            dgGrid = grid
        End Sub
        ''' <summary>The shown columns, by position in the data source.</summary>
        Public ReadOnly Property Columns(ByVal intIndex As Integer) As UltraGridColumn
            Get
                If intIndex < 0 OrElse intIndex >= dgGrid.Columns.Count Then Throw New ArgumentOutOfRangeException("intIndex")
                If Not dicSpalten.ContainsKey(intIndex) Then dicSpalten(intIndex) = New UltraGridColumn(dgGrid, intIndex)
                Return dicSpalten(intIndex)
            End Get
        End Property
        Friend Sub Anwenden()
            For Each objSpalte As UltraGridColumn In dicSpalten.Values
                objSpalte.Anwenden()
            Next
        End Sub
    End Class

    ''' <summary>Grid-wide settings; each one is applied to the grid at once.</summary>
    Public Class UltraGridOverride
        Private dgGrid As UltraGrid
        Private enmFixedHeaderIndicator As FixedHeaderIndicator
        Private enmHeaderClickAction As HeaderClickAction
        Private enmAllowAddNew As AllowAddNew
        Private enmAllowDelete As DefaultableBoolean
        Private enmAllowUpdate As DefaultableBoolean
        Private enmRowSelectors As DefaultableBoolean
        Private enmCellClickAction As CellClickAction
        Private WithEvents objRowAppearance As New Infragistics.Win.Appearance
        Private WithEvents objRowAlternateAppearance As New Infragistics.Win.Appearance

        Friend Sub New(ByVal grid As UltraGrid)
            dgGrid = grid
        End Sub

        ''' <summary>
        ''' This and HeaderClickAction are only stored in this stub; a header click gets the
        ''' DataGridView's own single-column sort, not Infragistics' multi-column sorting.
        ''' </summary>
        Public Property FixedHeaderIndicator() As FixedHeaderIndicator
            Get
                Return enmFixedHeaderIndicator
            End Get
            Set(ByVal value As FixedHeaderIndicator)
                enmFixedHeaderIndicator = value
            End Set
        End Property

        Public Property HeaderClickAction() As HeaderClickAction
            Get
                Return enmHeaderClickAction
            End Get
            Set(ByVal value As HeaderClickAction)
                enmHeaderClickAction = value
            End Set
        End Property

        Public Property AllowAddNew() As AllowAddNew
            Get
                Return enmAllowAddNew
            End Get
            Set(ByVal value As AllowAddNew)
                enmAllowAddNew = value
                dgGrid.AllowUserToAddRows = (value <> AllowAddNew.No)
            End Set
        End Property

        Public Property AllowDelete() As DefaultableBoolean
            Get
                Return enmAllowDelete
            End Get
            Set(ByVal value As DefaultableBoolean)
                enmAllowDelete = value
                dgGrid.AllowUserToDeleteRows = (value <> DefaultableBoolean.False)
            End Set
        End Property

        Public Property AllowUpdate() As DefaultableBoolean
            Get
                Return enmAllowUpdate
            End Get
            Set(ByVal value As DefaultableBoolean)
                enmAllowUpdate = value
                dgGrid.ReadOnly = (value = DefaultableBoolean.False)
            End Set
        End Property

        Public Property RowSelectors() As DefaultableBoolean
            Get
                Return enmRowSelectors
            End Get
            Set(ByVal value As DefaultableBoolean)
                enmRowSelectors = value
                dgGrid.RowHeadersVisible = (value <> DefaultableBoolean.False)
            End Set
        End Property

        ''' <summary>
        ''' Reads back only 0 or 1: any value other than 1 just allows unlimited multi-select, so
        ''' setting 5 reads back as 0, while Infragistics keeps 5 and allows at most five selected
        ''' rows.
        ''' </summary>
        Public Property MaxSelectedRows() As Integer
            Get
                Return If(dgGrid.MultiSelect, 0, 1)
            End Get
            Set(ByVal value As Integer)
                dgGrid.MultiSelect = (value <> 1)
            End Set
        End Property

        Public Property CellClickAction() As CellClickAction
            Get
                Return enmCellClickAction
            End Get
            Set(ByVal value As CellClickAction)
                enmCellClickAction = value
                If value = CellClickAction.RowSelect Then dgGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End Set
        End Property

        Public ReadOnly Property RowAppearance() As Infragistics.Win.Appearance
            Get
                Return objRowAppearance
            End Get
        End Property

        Public ReadOnly Property RowAlternateAppearance() As Infragistics.Win.Appearance
            Get
                Return objRowAlternateAppearance
            End Get
        End Property

        ''' <summary>
        ''' Only the BackColor of the row appearances reaches the grid; their other settings have no
        ''' effect here, unlike Infragistics, which applies the whole appearance to the rows.
        ''' </summary>
        Private Sub objRowAppearance_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles objRowAppearance.Changed
            dgGrid.RowsDefaultCellStyle.BackColor = objRowAppearance.BackColor
        End Sub

        Private Sub objRowAlternateAppearance_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles objRowAlternateAppearance.Changed
            dgGrid.AlternatingRowsDefaultCellStyle.BackColor = objRowAlternateAppearance.BackColor
        End Sub
    End Class

    Public Class BandsCollection
        Friend objBand As UltraGridBand
        Friend Sub New(ByVal grid As UltraGrid)
            objBand = New UltraGridBand(grid)
        End Sub
        ''' <summary>Only band 0 exists (the grid shows one flat table).</summary>
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As UltraGridBand
            Get
                ' An Infragistics grid bound to related tables has one band per level; here any
                ' index but 0 throws.
                If intIndex <> 0 Then Throw New ArgumentOutOfRangeException("intIndex")
                Return objBand
            End Get
        End Property
    End Class

    Public Class UltraGridLayout
        Private objOverride As UltraGridOverride
        Private objBands As BandsCollection
        Private intInterBandSpacing As Integer
        Private colRowConnectorColor As Color
        Private enmRowConnectorStyle As RowConnectorStyle
        Private enmScrollBounds As ScrollBounds
        Private enmScrollStyle As ScrollStyle
        Private bolUseFixedHeaders As Boolean
        Private enmViewStyle As ViewStyle

        Friend Sub New(ByVal grid As UltraGrid)
            objOverride = New UltraGridOverride(grid)
            objBands = New BandsCollection(grid)
        End Sub

        Public ReadOnly Property [Override]() As UltraGridOverride
            Get
                Return objOverride
            End Get
        End Property

        Public ReadOnly Property Bands() As BandsCollection
            Get
                Return objBands
            End Get
        End Property

        ''' <summary>
        ''' This and the following layout settings are only stored and change nothing on screen,
        ''' whereas Infragistics uses them for band spacing, row connectors, scrolling, fixed
        ''' headers and view style.
        ''' </summary>
        Public Property InterBandSpacing() As Integer
            Get
                Return intInterBandSpacing
            End Get
            Set(ByVal value As Integer)
                intInterBandSpacing = value
            End Set
        End Property

        Public Property RowConnectorColor() As Color
            Get
                Return colRowConnectorColor
            End Get
            Set(ByVal value As Color)
                colRowConnectorColor = value
            End Set
        End Property

        Public Property RowConnectorStyle() As RowConnectorStyle
            Get
                Return enmRowConnectorStyle
            End Get
            Set(ByVal value As RowConnectorStyle)
                enmRowConnectorStyle = value
            End Set
        End Property

        Public Property ScrollBounds() As ScrollBounds
            Get
                Return enmScrollBounds
            End Get
            Set(ByVal value As ScrollBounds)
                enmScrollBounds = value
            End Set
        End Property

        Public Property ScrollStyle() As ScrollStyle
            Get
                Return enmScrollStyle
            End Get
            Set(ByVal value As ScrollStyle)
                enmScrollStyle = value
            End Set
        End Property

        Public Property UseFixedHeaders() As Boolean
            Get
                Return bolUseFixedHeaders
            End Get
            Set(ByVal value As Boolean)
                bolUseFixedHeaders = value
            End Set
        End Property

        Public Property ViewStyle() As ViewStyle
            Get
                Return enmViewStyle
            End Get
            Set(ByVal value As ViewStyle)
                enmViewStyle = value
            End Set
        End Property
    End Class

    Public Class UltraGrid
        Inherits System.Windows.Forms.DataGridView

        Private objLayout As UltraGridLayout
        Private bolLayoutOffen As Boolean

        Public Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)

        Public Sub New()
            objLayout = New UltraGridLayout(Me)
        End Sub

        Public ReadOnly Property DisplayLayout() As UltraGridLayout
            Get
                Return objLayout
            End Get
        End Property

        ''' <summary>Binds the source; InitializeLayout follows once its columns exist.</summary>
        Public Shadows Property DataSource() As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal value As Object)
                ' InitializeLayout is raised once per set and only after the columns exist, so it
                ' can come later than in Infragistics, which raises it while the source is being
                ' bound.
                bolLayoutOffen = True
                objListe = TryCast(value, System.ComponentModel.IBindingList)
                If objListe IsNot Nothing Then
                    bsQuelle = New BindingSource()
                    bsQuelle.DataSource = value
                    MyBase.DataSource = bsQuelle
                    bsQuelle.RaiseListChangedEvents = False
                Else
                    MyBase.DataSource = value
                End If
                LayoutMelden()
            End Set
        End Property

        ' The web update's worker thread edits the bound table. Mono's DataGridView would rebuild its
        ' rows on that thread while the UI thread paints them, so changes reach the grid through the
        ' BindingSource on the grid's own thread only.
        Private bsQuelle As BindingSource
        Private WithEvents objListe As System.ComponentModel.IBindingList

        Private Sub objListe_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles objListe.ListChanged
            If InvokeRequired Then
                BeginInvoke(New MethodInvoker(AddressOf ListeNeuZeigen))
            Else
                ListeNeuZeigen()
            End If
        End Sub

        Private Sub ListeNeuZeigen()
            bsQuelle.RaiseListChangedEvents = True
            bsQuelle.ResetBindings(False)
            bsQuelle.RaiseListChangedEvents = False
        End Sub

        ''' <summary>The grid makes its columns when it is bound, which can come after DataSource is set.</summary>
        Private Sub LayoutMelden()
            If bolLayoutOffen AndAlso MyBase.DataSource IsNot Nothing AndAlso Columns.Count > 0 Then
                bolLayoutOffen = False
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(objLayout))
            End If
        End Sub

        Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            objLayout.Bands.objBand.Anwenden()
            LayoutMelden()
        End Sub

        Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            LayoutMelden()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            LayoutMelden()
        End Sub
    End Class

End Namespace
