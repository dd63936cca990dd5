''' <summary>
''' Sorts ListView items by one column, as text or as dates, either way.
''' Descending or Reverse sets the order; SortMode, DataType or Direction the kind of value.
''' </summary>
Public Class ColumnSorter
    Implements IComparer

    ' Text, Alpha and Ascending compare as text; DateTime, Date and Descending as dates.
    Public Enum SortDirection
        Text = 0
        Alpha = 0
        Ascending = 0
        DateTime = 1
        [Date] = 1
        Descending = 1
    End Enum

    Private _column As Integer
    Private _descending As Boolean
    Private _sortMode As SortDirection = SortDirection.Text

    Public Sub New(ByVal Column As Integer)
        _column = Column
    End Sub

    Public Property Descending() As Boolean
        Get
            Return _descending
        End Get
        Set(ByVal Value As Boolean)
            _descending = Value
        End Set
    End Property

    Public Property Reverse() As Boolean
        Get
            Return Descending
        End Get
        Set(ByVal Value As Boolean)
            Descending = Value
        End Set
    End Property

    Public Property SortMode() As SortDirection
        Get
            Return _sortMode
        End Get
        Set(ByVal Value As SortDirection)
            _sortMode = Value
        End Set
    End Property

    Public Property DataType() As SortDirection
        Get
            Return SortMode
        End Get
        Set(ByVal Value As SortDirection)
            SortMode = Value
        End Set
    End Property

    Public Property Direction() As SortDirection
        Get
            Return SortMode
        End Get
        Set(ByVal Value As SortDirection)
            SortMode = Value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim sX As String = ColumnText(CType(x, ListViewItem))
        Dim sY As String = ColumnText(CType(y, ListViewItem))
        Dim iResult As Integer

        ' Values that are not dates compare as text.
        If _sortMode = SortDirection.DateTime AndAlso IsDate(sX) AndAlso IsDate(sY) Then
            iResult = Date.Compare(CDate(sX), CDate(sY))
        Else
            iResult = String.Compare(sX, sY, True)
        End If

        If _descending Then iResult = -iResult
        Return iResult
    End Function

    Private Function ColumnText(ByVal Item As ListViewItem) As String
        If _column < Item.SubItems.Count Then Return Item.SubItems(_column).Text
        Return String.Empty
    End Function

End Class
