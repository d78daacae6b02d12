' Stand-in for the FarPoint Spread grid control: a sheet, its cells, columns and headers, as
' SynSeis's forms use them. FpSpread shows the sheet and redraws it when the sheet changes.

Public Enum OperationMode
    Normal
    [ReadOnly]
End Enum

Public Enum CellHorizontalAlignment
    General
    Left
    Center
    Right
End Enum

Public Enum CellVerticalAlignment
    General
    Top
    Center
    Bottom
End Enum

''' <summary>
''' One sheet of a spread.
''' </summary>
Public Class SheetView
    Implements ISupportInitialize

    Private _RowCount, _ColumnCount As Integer
    Private _Models As DocumentModels
    Private _OperationMode As OperationMode
    Private ReadOnly cellData As New Dictionary(Of Point, CellData)
    Private ReadOnly headerData As New Dictionary(Of Point, CellData)

    ''' <summary>
    ''' Raised on any change to what the sheet shows.
    ''' </summary>
    Friend Event Changed As EventHandler

    Public Sub New()
        Cells = New Cells(Me, cellData)
        ColumnHeader = New ColumnHeader(New Cells(Me, headerData))
        Columns = New Columns(Me)
        Rows = New Rows(Me)
        RowHeader = New RowHeader(Me)
    End Sub

    Public Property SheetName As String = ""
    Public ReadOnly Property Cells As Cells
    Public ReadOnly Property ColumnHeader As ColumnHeader
    Public ReadOnly Property RowHeader As RowHeader
    Public ReadOnly Property Columns As Columns
    Public ReadOnly Property Rows As Rows

    Public Property RowCount As Integer
        Get
            Return _RowCount
        End Get
        Set(ByVal value As Integer)
            _RowCount = value
            OnChanged()
        End Set
    End Property

    Public Property ColumnCount As Integer
        Get
            Return _ColumnCount
        End Get
        Set(ByVal value As Integer)
            _ColumnCount = value
            OnChanged()
        End Set
    End Property

    Public Property OperationMode As OperationMode
        Get
            Return _OperationMode
        End Get
        Set(ByVal value As OperationMode)
            _OperationMode = value
            OnChanged()
        End Set
    End Property

    ''' <summary>
    ''' The sheet's stored model, as the form's resources hold it: it sets the sheet's size.
    ''' </summary>
    Public Property Models As DocumentModels
        Get
            Return _Models
        End Get
        Set(ByVal value As DocumentModels)
            _Models = value
            _RowCount = value.RowCount
            _ColumnCount = value.ColumnCount
            OnChanged()
        End Set
    End Property

    ''' <summary>
    ''' Back to the stored model: no values, colours, locks, headers or column settings.
    ''' </summary>
    Friend Sub Reset()
        cellData.Clear()
        headerData.Clear()
        Columns.Clear()
        Rows.Default.Height = Row.DefaultHeight
        RowHeader.ColumnCount = 1
        _OperationMode = OperationMode.Normal
        _RowCount = If(_Models Is Nothing, 0, _Models.RowCount)
        _ColumnCount = If(_Models Is Nothing, 0, _Models.ColumnCount)
        OnChanged()
    End Sub

    ''' <summary>
    ''' The user may type into the cell.
    ''' </summary>
    Friend Function IsEditable(ByVal row As Integer, ByVal column As Integer) As Boolean
        Return _OperationMode <> OperationMode.ReadOnly AndAlso Not Cells(row, column).Locked
    End Function

    ''' <summary>
    ''' The cell's value as its column's cell type shows it.
    ''' </summary>
    Friend Function CellText(ByVal row As Integer, ByVal column As Integer) As String
        Dim value As Object = Cells(row, column).Value
        Dim type As CellType.BaseCellType = Columns(column).CellType
        If type Is Nothing Then Return Convert.ToString(value)
        Return type.Format(value)
    End Function

    Friend Sub OnChanged()
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    ''' <summary>
    ''' A sheet's stored model: its row and column counts. In a resource it is the text
    ''' "rows, columns", for example "24, 4".
    ''' </summary>
    <TypeConverter(GetType(DocumentModels.ModelsConverter))>
    Public Class DocumentModels
        Public ReadOnly RowCount As Integer
        Public ReadOnly ColumnCount As Integer

        Public Sub New(ByVal rowCount As Integer, ByVal columnCount As Integer)
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub

        ''' <summary>
        ''' Reads a stored model from its text.
        ''' </summary>
        Public Class ModelsConverter
            Inherits TypeConverter

            Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
                Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
            End Function

            Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object) As Object
                If TypeOf value IsNot String Then Return MyBase.ConvertFrom(context, culture, value)
                Dim parts() As String = CStr(value).Split(","c)
                Return New DocumentModels(Integer.Parse(parts(0).Trim), Integer.Parse(parts(1).Trim))
            End Function
        End Class
    End Class

End Class

''' <summary>
''' What a sheet holds for one cell.
''' </summary>
Friend Class CellData
    Public Value As Object
    Public BackColor As Color = Color.Empty
    Public Locked As Boolean
End Class

''' <summary>
''' A sheet's cells, or a header's: Cells(row, column) is one cell, Cells(row, column, row2,
''' column2) the block between the two corners.
''' </summary>
Public Class Cells
    Private ReadOnly sheet As SheetView
    Private ReadOnly data As Dictionary(Of Point, CellData)

    Friend Sub New(ByVal sheet As SheetView, ByVal data As Dictionary(Of Point, CellData))
        Me.sheet = sheet
        Me.data = data
    End Sub

    Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
        Get
            Return New Cell(sheet, data, row, column, row, column)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Cell
        Get
            Return New Cell(sheet, data, row, column, row2, column2)
        End Get
    End Property
End Class

''' <summary>
''' One cell or a block of cells. Reading gives the top left cell; writing sets every cell of the
''' block.
''' </summary>
Public Class Cell
    Private ReadOnly sheet As SheetView
    Private ReadOnly data As Dictionary(Of Point, CellData)
    Private ReadOnly row, column, row2, column2 As Integer

    Friend Sub New(ByVal sheet As SheetView, ByVal data As Dictionary(Of Point, CellData), ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
        Me.sheet = sheet
        Me.data = data
        Me.row = row
        Me.column = column
        Me.row2 = row2
        Me.column2 = column2
    End Sub

    Private Function First() As CellData
        Dim found As CellData = Nothing
        If data.TryGetValue(New Point(column, row), found) Then Return found
        Return New CellData
    End Function

    Private Sub SetEach(ByVal change As Action(Of CellData))
        Dim r, c As Integer
        Dim found As CellData = Nothing
        For r = row To row2
            For c = column To column2
                If Not data.TryGetValue(New Point(c, r), found) Then
                    found = New CellData
                    data(New Point(c, r)) = found
                End If
                change(found)
            Next c
        Next r
        sheet.OnChanged()
    End Sub

    Public Property Value As Object
        Get
            Return First().Value
        End Get
        Set(ByVal newValue As Object)
            SetEach(Sub(d) d.Value = newValue)
        End Set
    End Property

    Public Property Text As String
        Get
            Return Convert.ToString(First().Value)
        End Get
        Set(ByVal newText As String)
            Value = newText
        End Set
    End Property

    Public Property BackColor As Color
        Get
            Return First().BackColor
        End Get
        Set(ByVal newColor As Color)
            SetEach(Sub(d) d.BackColor = newColor)
        End Set
    End Property

    Public Property Locked As Boolean
        Get
            Return First().Locked
        End Get
        Set(ByVal newLocked As Boolean)
            SetEach(Sub(d) d.Locked = newLocked)
        End Set
    End Property
End Class

''' <summary>
''' The header row above the columns.
''' </summary>
Public Class ColumnHeader
    Friend Sub New(ByVal cells As Cells)
        Me.Cells = cells
    End Sub

    Public ReadOnly Property Cells As Cells
End Class

''' <summary>
''' The header column left of the rows, which numbers them; ColumnCount 0 hides it.
''' </summary>
Public Class RowHeader
    Private ReadOnly sheet As SheetView
    Private _ColumnCount As Integer = 1

    Friend Sub New(ByVal sheet As SheetView)
        Me.sheet = sheet
    End Sub

    Public Property ColumnCount As Integer
        Get
            Return _ColumnCount
        End Get
        Set(ByVal value As Integer)
            _ColumnCount = value
            sheet.OnChanged()
        End Set
    End Property
End Class

''' <summary>
''' Columns(i) is column i, made with its defaults when first asked for.
''' </summary>
Public Class Columns
    Private ReadOnly sheet As SheetView
    Private ReadOnly list As New Dictionary(Of Integer, Column)

    Friend Sub New(ByVal sheet As SheetView)
        Me.sheet = sheet
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Column
        Get
            If Not list.ContainsKey(index) Then list(index) = New Column(sheet)
            Return list(index)
        End Get
    End Property

    Friend Sub Clear()
        list.Clear()
    End Sub
End Class

Public Class Column
    Friend Const DefaultWidth As Single = 60
    Private ReadOnly sheet As SheetView
    Private _Width As Single = DefaultWidth
    Private _CellType As Global.FarPoint.Win.Spread.CellType.BaseCellType
    Private _HorizontalAlignment As CellHorizontalAlignment
    Private _VerticalAlignment As CellVerticalAlignment

    Friend Sub New(ByVal sheet As SheetView)
        Me.sheet = sheet
    End Sub

    Public Property Width As Single
        Get
            Return _Width
        End Get
        Set(ByVal value As Single)
            _Width = value
            sheet.OnChanged()
        End Set
    End Property

    ''' <summary>
    ''' Nothing shows the value as it is and keeps typed text.
    ''' </summary>
    Public Property CellType As Global.FarPoint.Win.Spread.CellType.BaseCellType
        Get
            Return _CellType
        End Get
        Set(ByVal value As Global.FarPoint.Win.Spread.CellType.BaseCellType)
            _CellType = value
            sheet.OnChanged()
        End Set
    End Property

    Public Property HorizontalAlignment As CellHorizontalAlignment
        Get
            Return _HorizontalAlignment
        End Get
        Set(ByVal value As CellHorizontalAlignment)
            _HorizontalAlignment = value
            sheet.OnChanged()
        End Set
    End Property

    Public Property VerticalAlignment As CellVerticalAlignment
        Get
            Return _VerticalAlignment
        End Get
        Set(ByVal value As CellVerticalAlignment)
            _VerticalAlignment = value
            sheet.OnChanged()
        End Set
    End Property
End Class

''' <summary>
''' Rows.Default holds the height of every row.
''' </summary>
Public Class Rows
    Friend Sub New(ByVal sheet As SheetView)
        [Default] = New Row(sheet)
    End Sub

    Public ReadOnly Property [Default] As Row
End Class

Public Class Row
    Friend Const DefaultHeight As Single = 20
    Private ReadOnly sheet As SheetView
    Private _Height As Single = DefaultHeight

    Friend Sub New(ByVal sheet As SheetView)
        Me.sheet = sheet
    End Sub

    Public Property Height As Single
        Get
            Return _Height
        End Get
        Set(ByVal value As Single)
            _Height = value
            sheet.OnChanged()
        End Set
    End Property
End Class
