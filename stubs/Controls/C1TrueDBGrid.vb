' Stand-in for the ComponentOne grid C1.Win.C1TrueDBGrid.C1TrueDBGrid (not available here): a
' System.Windows.Forms.DataGridView that shows its DataSource; Splits(0, 0).DisplayColumns(i)
' (Visible, Locked, AutoSize), Columns(i).CellValue(row), Row, Bookmark and SelectedRows act on
' the shown rows and columns; HeadClick, DoubleClick and MouseUp are raised.
Namespace Global.C1.Win.C1TrueDBGrid

    Public Class ColEventArgs
        Inherits EventArgs
        Private intColIndex As Integer
        Public Sub New(ByVal colIndex As Integer)
            intColIndex = colIndex
        End Sub
        Public ReadOnly Property ColIndex() As Integer
            Get
                Return intColIndex
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These settings are only held in this stub and nothing is printed or previewed, whereas the
    ''' ComponentOne grid uses PrintInfo for printing and print preview.
    ''' </summary>
    Public Class PrintInfo
        Public Enum MeasurementDeviceEnum
            Screen
        End Enum

        Private enmMeasurementDevice As MeasurementDeviceEnum
        Private strMeasurementPrinterName As String
        Private objPageSettings As System.Drawing.Printing.PageSettings

        Public Property MeasurementDevice() As MeasurementDeviceEnum
            Get
                Return enmMeasurementDevice
            End Get
            Set(ByVal value As MeasurementDeviceEnum)
                enmMeasurementDevice = value
            End Set
        End Property

        Public Property MeasurementPrinterName() As String
            Get
                Return strMeasurementPrinterName
            End Get
            Set(ByVal value As String)
                strMeasurementPrinterName = value
            End Set
        End Property

        Public Property PageSettings() As System.Drawing.Printing.PageSettings
            Get
                Return objPageSettings
            End Get
            Set(ByVal value As System.Drawing.Printing.PageSettings)
                objPageSettings = value
            End Set
        End Property
    End Class

    Public Class PreviewInfo
        Private pntLocation As Point
        Private sizSize As Size
        Private intZoomFactor As Integer = 100

        Public Property Location() As Point
            Get
                Return pntLocation
            End Get
            Set(ByVal value As Point)
                pntLocation = value
            End Set
        End Property

        Public Property Size() As Size
            Get
                Return sizSize
            End Get
            Set(ByVal value As Size)
                sizSize = value
            End Set
        End Property

        Public Property ZoomFactor() As Integer
            Get
                Return intZoomFactor
            End Get
            Set(ByVal value As Integer)
                intZoomFactor = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Settings of the column at one position. They are kept and applied again whenever the grid
    ''' makes its columns anew (on binding and when its window is created).
    ''' </summary>
    Public Class C1DisplayColumn
        Private dgGrid As C1TrueDBGrid
        Private intIndex As Integer
        Private bolVisible As Nullable(Of Boolean)
        Private bolLocked As Nullable(Of Boolean)
        Private bolAutoSize As Boolean
        Friend Sub New(ByVal grid As C1TrueDBGrid, ByVal index As Integer)
            dgGrid = grid
            intIndex = index
        End Sub
        Private ReadOnly Property Spalte() As DataGridViewColumn
            Get
                Return dgGrid.GridColumns(intIndex)
            End Get
        End Property
        Friend Sub Anwenden()
            If intIndex >= dgGrid.GridColumns.Count Then Exit Sub
            If bolVisible.HasValue Then Spalte.Visible = bolVisible.Value
            If bolLocked.HasValue Then Spalte.ReadOnly = bolLocked.Value
            If bolAutoSize Then dgGrid.AutoResizeColumn(intIndex, DataGridViewAutoSizeColumnMode.AllCells)
        End Sub
        Public Property Visible() As Boolean
            Get
                Return Spalte.Visible
            End Get
            Set(ByVal value As Boolean)
                bolVisible = value
                Anwenden()
            End Set
        End Property
        Public Property Locked() As Boolean
            Get
                Return Spalte.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                bolLocked = value
                Anwenden()
            End Set
        End Property
        ''' <summary>Sizes the column to its header and cell contents.</summary>
        Public Sub AutoSize()
            bolAutoSize = True
            Anwenden()
        End Sub
    End Class

    Public Class C1DisplayColumnCollection
        Private dgGrid As C1TrueDBGrid
        Private dicSpalten As New Dictionary(Of Integer, C1DisplayColumn)
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            dgGrid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As C1DisplayColumn
            Get
                If intIndex < 0 OrElse intIndex >= dgGrid.GridColumns.Count Then Throw New ArgumentOutOfRangeException("intIndex")
                If Not dicSpalten.ContainsKey(intIndex) Then dicSpalten(intIndex) = New C1DisplayColumn(dgGrid, intIndex)
                Return dicSpalten(intIndex)
            End Get
        End Property
        Friend Sub Anwenden()
            For Each objSpalte As C1DisplayColumn In dicSpalten.Values
                objSpalte.Anwenden()
            Next
        End Sub
    End Class

    Public Class Split
        Friend objDisplayColumns As C1DisplayColumnCollection
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            objDisplayColumns = New C1DisplayColumnCollection(grid)
        End Sub
        Public ReadOnly Property DisplayColumns() As C1DisplayColumnCollection
            Get
                Return objDisplayColumns
            End Get
        End Property
    End Class

    Public Class C1DataColumn
        Private dgGrid As C1TrueDBGrid
        Private intIndex As Integer
        Friend Sub New(ByVal grid As C1TrueDBGrid, ByVal index As Integer)
            dgGrid = grid
            intIndex = index
        End Sub
        ''' <summary>Value of this column in the shown row number intRow.</summary>
        Public Function CellValue(ByVal intRow As Integer) As Object
            Return dgGrid.Rows(intRow).Cells(intIndex).Value
        End Function
    End Class

    Public Class C1DataColumnCollection
        Private dgGrid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            dgGrid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As C1DataColumn
            Get
                Return New C1DataColumn(dgGrid, intIndex)
            End Get
        End Property
    End Class

    ''' <summary>The selected rows, as shown row numbers in display order.</summary>
    Public Class SelectedRowCollection
        Private dgGrid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            dgGrid = grid
        End Sub
        Private Function Liste() As List(Of Integer)
            Dim lstZeilen As New List(Of Integer)
            For Each dgvZeile As DataGridViewRow In dgGrid.GridSelectedRows
                lstZeilen.Add(dgvZeile.Index)
            Next
            lstZeilen.Sort()
            Return lstZeilen
        End Function
        Public Sub Clear()
            dgGrid.ClearSelection()
        End Sub
        Public Sub Add(ByVal intRow As Integer)
            dgGrid.Rows(intRow).Selected = True
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return dgGrid.GridSelectedRows.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Integer
            Get
                Return Liste()(intIndex)
            End Get
        End Property
    End Class

    Public Class C1TrueDBGrid
        Inherits System.Windows.Forms.DataGridView

        Private bolAlternatingRows As Boolean
        Private strGroupByCaption As String = ""
        Private lstImages As New List(Of Image)
        Private objPreviewInfo As New PreviewInfo
        Private objPrintInfo As New PrintInfo
        Private strPropBag As String = ""
        Private bolUseCompatibleTextRendering As Boolean
        Private objSplit As Split
        Private objColumns As C1DataColumnCollection
        Private objSelectedRows As SelectedRowCollection

        Public Event HeadClick(ByVal sender As Object, ByVal e As ColEventArgs)

        Public Sub New()
            objSplit = New Split(Me)
            objColumns = New C1DataColumnCollection(Me)
            objSelectedRows = New SelectedRowCollection(Me)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End Sub

        Public Property AlternatingRows() As Boolean
            Get
                Return bolAlternatingRows
            End Get
            Set(ByVal value As Boolean)
                bolAlternatingRows = value
                ' This stub uses a fixed light gray (240, 240, 240) for every other row, while the
                ' ComponentOne grid takes these colours from its EvenRow and OddRow styles.
                AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.FromArgb(240, 240, 240), Color.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Only stored and shown nowhere in this stub; the ComponentOne grid displays this text in
        ''' its grouping area.
        ''' </summary>
        Public Property GroupByCaption() As String
            Get
                Return strGroupByCaption
            End Get
            Set(ByVal value As String)
                strGroupByCaption = value
            End Set
        End Property

        Public ReadOnly Property Images() As List(Of Image)
            Get
                Return lstImages
            End Get
        End Property

        Public ReadOnly Property PreviewInfo() As PreviewInfo
            Get
                Return objPreviewInfo
            End Get
        End Property

        Public ReadOnly Property PrintInfo() As PrintInfo
            Get
                Return objPrintInfo
            End Get
        End Property

        Public Property PropBag() As String
            Get
                Return strPropBag
            End Get
            Set(ByVal value As String)
                strPropBag = value
            End Set
        End Property

        Public Property UseCompatibleTextRendering() As Boolean
            Get
                Return bolUseCompatibleTextRendering
            End Get
            Set(ByVal value As Boolean)
                bolUseCompatibleTextRendering = value
            End Set
        End Property

        ''' <summary>
        ''' Both indices are ignored and the single split is always returned, unlike the
        ''' ComponentOne grid, whose Splits(row, col) picks the split at that row and column.
        ''' </summary>
        Public ReadOnly Property Splits(ByVal intRow As Integer, ByVal intCol As Integer) As Split
            Get
                Return objSplit
            End Get
        End Property

        Public Shadows ReadOnly Property Columns() As C1DataColumnCollection
            Get
                Return objColumns
            End Get
        End Property

        Friend ReadOnly Property GridColumns() As DataGridViewColumnCollection
            Get
                Return MyBase.Columns
            End Get
        End Property

        Public Shadows ReadOnly Property SelectedRows() As SelectedRowCollection
            Get
                Return objSelectedRows
            End Get
        End Property

        Friend ReadOnly Property GridSelectedRows() As DataGridViewSelectedRowCollection
            Get
                Return MyBase.SelectedRows
            End Get
        End Property

        ''' <summary>Number of the current shown row (-1 without rows).</summary>
        Public Property Row() As Integer
            Get
                If CurrentCell Is Nothing Then Return -1
                Return CurrentCell.RowIndex
            End Get
            Set(ByVal value As Integer)
                Dim intSpalte As Integer = 0
                If CurrentCell IsNot Nothing Then intSpalte = CurrentCell.ColumnIndex
                For i As Integer = 0 To MyBase.Columns.Count - 1
                    If MyBase.Columns((intSpalte + i) Mod MyBase.Columns.Count).Visible Then
                        CurrentCell = Rows(value).Cells((intSpalte + i) Mod MyBase.Columns.Count)
                        Exit For
                    End If
                Next
            End Set
        End Property

        ''' <summary>The current row's bookmark, which is its shown row number.</summary>
        Public Property Bookmark() As Integer
            Get
                Return Row
            End Get
            Set(ByVal value As Integer)
                Row = value
            End Set
        End Property

        Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            objSplit.objDisplayColumns.Anwenden()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim htInfo As DataGridView.HitTestInfo = HitTest(e.X, e.Y)
            If htInfo.Type = DataGridViewHitTestType.ColumnHeader Then
                RaiseEvent HeadClick(Me, New ColEventArgs(htInfo.ColumnIndex))
            End If
            MyBase.OnMouseDown(e)
        End Sub
    End Class

End Namespace
