''' <summary>
''' A FileList column whose type tells the sorter how to compare it.
''' </summary>
Public Class FileListColumnHeader
    Inherits ColumnHeader

    Public Enum ColumnTypes
        TextBased
        NumberBased
        DoubleBased
    End Enum

    Private m_ColumnType As ColumnTypes = ColumnTypes.TextBased

    Public Sub New()
    End Sub

    Public Sub New(ByVal ColumnType As ColumnTypes)
        m_ColumnType = ColumnType
    End Sub

    Public Property ColumnType() As ColumnTypes
        Get
            Return m_ColumnType
        End Get
        Set(ByVal Value As ColumnTypes)
            m_ColumnType = Value
        End Set
    End Property
End Class

''' <summary>
''' Compares FileList items by the sorted column: text without case, sizes (NumberBased) and
''' dates (DoubleBased) by value. Column -1 means no column was clicked yet and sorts by name.
''' </summary>
Public Class FileListSorter
    Implements IComparer

    Private m_Owner As ListView
    Private m_Column As Integer = -1
    Private m_Order As SortOrder = SortOrder.None

    Public Sub New(ByVal Owner As FileList)
        m_Owner = Owner
    End Sub

    Public Property Column() As Integer
        Get
            Return m_Column
        End Get
        Set(ByVal Value As Integer)
            m_Column = Value
        End Set
    End Property

    Public Property Order() As SortOrder
        Get
            Return m_Order
        End Get
        Set(ByVal Value As SortOrder)
            m_Order = Value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If m_Order = SortOrder.None Then Return 0
        Dim a As FileListItem = CType(x, FileListItem), b As FileListItem = CType(y, FileListItem)
        Dim col As Integer = Math.Max(m_Column, 0)
        Dim ch As FileListColumnHeader = Nothing
        If col < m_Owner.Columns.Count Then ch = TryCast(m_Owner.Columns(col), FileListColumnHeader)
        Dim r As Integer
        If ch IsNot Nothing AndAlso ch.ColumnType = FileListColumnHeader.ColumnTypes.NumberBased Then
            r = Value(a.SizeValue, a, col).CompareTo(Value(b.SizeValue, b, col))
        ElseIf ch IsNot Nothing AndAlso ch.ColumnType = FileListColumnHeader.ColumnTypes.DoubleBased Then
            r = Value(a.ModifiedValue, a, col).CompareTo(Value(b.ModifiedValue, b, col))
        Else
            r = String.Compare(Text(a, col), Text(b, col), True)
        End If
        If m_Order = SortOrder.Descending Then r = -r
        Return r
    End Function

    Private Shared Function Text(ByVal fli As FileListItem, ByVal col As Integer) As String
        If col < fli.SubItems.Count Then Return fli.SubItems(col).Text
        Return ""
    End Function

    ''' <summary>
    ''' Items made by CreateItem carry no values; their column text ("12 KB", FILETIME ticks) is
    ''' read as a number instead.
    ''' </summary>
    Private Shared Function Value(ByVal v As Double, ByVal fli As FileListItem, ByVal col As Integer) As Double
        If v <> 0 Then Return v
        Return Val(Text(fli, col).Replace(",", ""))
    End Function
End Class
