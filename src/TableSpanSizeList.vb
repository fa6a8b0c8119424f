Option Strict On
Option Explicit On

''' <summary>
''' The rows or the columns of a <c>TorrolinLayoutTable</c>, with the layout that places them.
''' </summary>
Friend Class TableSpanSizeList

    Private m_Items As New List(Of TableSpanSize)

    Public Function Count() As Integer
        Return m_Items.Count
    End Function

    Default Public ReadOnly Property Item(ByVal Index As Integer) As TableSpanSize
        Get
            Return m_Items(Index)
        End Get
    End Property

    ''' <summary>
    ''' Sets the number of items, keeping the ones that stay.
    ''' </summary>
    Public Sub ReDimension(ByVal Size As Integer)
        Do While m_Items.Count > Size
            m_Items.RemoveAt(m_Items.Count - 1)
        Loop
        Do While m_Items.Count < Size
            Dim Item As New TableSpanSize()
            Item.Reset()
            m_Items.Add(Item)
        Loop
    End Sub

    ''' <summary>
    ''' Sizes and places every item. Fixed items take their units, Percent items their share of the
    ''' inside size, AutoSize items their minimum, and what is left over is shared out among the
    ''' AutoSize items. Each then adds the user's lasting adjustment and keeps at least its minimum.
    ''' </summary>
    Public Sub CalculateSizes(ByVal InsideSize As Integer, ByVal Offset As Integer, ByVal Spacing As Integer)
        Dim Used As Integer = 0
        Dim AutoItems As New List(Of TableSpanSize)

        For Each Item As TableSpanSize In m_Items
            Select Case Item.MeasureBy
                Case MeasureScale.Fixed
                    Item.CalcSize = Item.MeasureUnits
                Case MeasureScale.Percent
                    Item.CalcSize = InsideSize * Item.MeasureUnits \ 100
                Case Else
                    Item.CalcSize = 0
                    AutoItems.Add(Item)
            End Select
            Item.Size = Math.Max(Item.CalcSize, Item.MinSize)
            Used += Item.Size
        Next

        Dim Left As Integer = InsideSize - Used
        If Left > 0 And AutoItems.Count > 0 Then
            For Index As Integer = 0 To AutoItems.Count - 1
                ' The last AutoSize item takes the pixels that do not divide evenly.
                Dim Share As Integer = Left \ AutoItems.Count
                If Index = AutoItems.Count - 1 Then Share = Left - Share * (AutoItems.Count - 1)
                AutoItems(Index).Size += Share
            Next
        End If

        Dim Position As Integer = Offset
        For Each Item As TableSpanSize In m_Items
            Item.Size = Math.Max(Item.Size + Item.Offset, Item.MinSize)
            Item.CanShrink = Item.Size > Item.MinSize
            Item.Start = Position
            Item.Ending = Position + Item.Size
            Position = Item.Ending + Spacing
        Next
    End Sub

    ''' <summary>
    ''' The size across <c>Span</c> items from <c>Start</c>, the gaps between them included.
    ''' </summary>
    Public Function GetSpanSize(ByVal Start As Integer, ByVal Span As Integer) As Integer
        Dim Last As Integer = Math.Min(Start + Math.Max(Span, 1) - 1, m_Items.Count - 1)
        Return m_Items(Last).Ending - m_Items(Start).Start
    End Function

    ''' <summary>
    ''' Whether the gap after an item can be dragged: both it and the next item are resizable.
    ''' </summary>
    Public Function CanResize(ByVal Index As Integer) As Boolean
        Return Index >= 0 AndAlso Index < m_Items.Count - 1 AndAlso _
            m_Items(Index).Resizable AndAlso m_Items(Index + 1).Resizable
    End Function

    ''' <summary>
    ''' The index of the resizable item whose trailing gap holds the position, or -1.
    ''' </summary>
    Public Function FindResizeGridItem(ByVal Position As Integer, ByVal Spacing As Integer) As Short
        For Index As Integer = 0 To m_Items.Count - 1
            If CanResize(Index) AndAlso Position >= m_Items(Index).Ending _
                AndAlso Position < m_Items(Index).Ending + Math.Max(Spacing, 1) Then
                Return CShort(Index)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Moves the gap after an item by <c>Change</c> pixels: the item grows and the next one
    ''' shrinks, or the other way round, as far as the shrinking one's minimum allows.
    ''' </summary>
    ''' <returns>True when the drag moved anything.</returns>
    Public Function ResizeGridItem(ByVal Index As Integer, ByVal Change As Integer) As Boolean
        If Not CanResize(Index) Then Return False
        Dim Moved As Integer
        If Change > 0 Then
            Moved = m_Items(Index + 1).ShrinkBy(Change)
            m_Items(Index).GrowBy(Moved)
        Else
            Moved = m_Items(Index).ShrinkBy(-Change)
            m_Items(Index + 1).GrowBy(Moved)
        End If
        Return Moved > 0
    End Function

End Class
