Option Strict On
Option Explicit On

''' <summary>
''' <c>TableSpanSize</c> extends the <c>SpanSizeOption</c> class to enhance the
''' rendering and display properites of a row height or column width list.
''' </summary>
''' <remarks>
''' The <c>TableSpanSize</c> class acts as a data structure to temporarily
''' store the coordinate positions computed in the <c>LayoutTable</c>
''' display algorithm.  It is only used in the process of displaying and
''' updating the <c>LayoutTable</c> control.
''' </remarks>

Friend Class TableSpanSize
    Inherits SpanSizeOptions

    ''' <summary>
    ''' The distance offset from the top left of the
    ''' <c>LayoutTable's</c> displayable interior region.
    ''' </summary>

    Friend Offset As Integer

    ''' <summary>
    ''' Calculated size before applying resize constraints.
    ''' </summary>

    Friend CalcSize As Integer

    ''' <summary>
    ''' Denotes if an item can shrink.
    ''' </summary>

    Friend CanShrink As Boolean

    ''' <summary>
    ''' The starting coordinante of an
    ''' <c>TableSpanSize</c> item.
    ''' </summary>

    Friend Start As Integer

    ''' <summary>
    ''' The ending coordinate of an 
    ''' <c>TableSpanSize</c> item.
    ''' </summary>

    Friend [Ending] As Integer

    ''' <summary>
    ''' The distance in pixels from the Start property.
    ''' </summary>

    Friend Size As Integer

    '=BEGIN SECTION: PROPERTIES

    ''' <summary>
    ''' If an item performs a merge across many cells
    ''' then this 2nd resize index keeps track of what grid element
    ''' should also be resized.
    ''' </summary>

    Friend SecondResizeIndex As Short

    '=END SECTION: PROPERTIES

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Resets any data before
    ''' recalculating layout again.
    ''' </summary>

    Friend Sub Reset()
        ' Every field that MergeOptions only raises must start at its lowest value here, or values
        ' from the previous layout pass would carry over.
        MinSize = 0
        MeasureBy = MeasureScale.AutoSize
        MeasureUnits = 0
        Resizable = True
        CalcSize = 0
        CanShrink = False
        Size = 0
        ' A value of -1 means no second item is resized with this one.
        SecondResizeIndex = -1
    End Sub

    ''' <summary>
    ''' Folds one single-span cell's options into this row or column. Fixed wins over Percent and
    ''' AutoSize, and Percent only replaces AutoSize. When a scale is taken, the larger unit count
    ''' is kept. MinSize keeps the largest value, and one non-resizable cell makes the whole item
    ''' non-resizable.
    ''' </summary>
    Friend Sub MergeOptions(ByVal Second As SpanSizeOptions, ByVal MinSize As Integer)
        Select Case Second.MeasureBy
            Case MeasureScale.Fixed
                MeasureBy = MeasureScale.Fixed
                If MeasureUnits < Second.MeasureUnits Then MeasureUnits = Second.MeasureUnits
            Case MeasureScale.Percent
                If MeasureBy = MeasureScale.AutoSize Then
                    MeasureBy = MeasureScale.Percent
                    If MeasureUnits < Second.MeasureUnits Then MeasureUnits = Second.MeasureUnits
                End If
            Case MeasureScale.AutoSize
                'Do nothing
        End Select
        If Me.MinSize < MinSize Then
            ' CShort throws OverflowException if a cell reports a minimum above Short.MaxValue.
            Me.MinSize = CShort(MinSize)
        End If
        If Not Second.Resizable Then Resizable = False
    End Sub

    ''' <summary>
    ''' Shrinks a single <c>TableSpanSize</c> item.
    ''' </summary>

    Friend Function ShrinkBy( _
        ByVal Change As Integer) As Integer
        Dim LocalChange As Integer

        ' The returned amount is clamped to the room above MinSize. For example, Size 50, MinSize
        ' 40 and Change 20 gives 10. Size at or under MinSize gives 0.
        If Size <= MinSize Then
            LocalChange = 0
        ElseIf ((Size - Change) < MinSize) Then
            LocalChange = Size - MinSize
        Else
            LocalChange = Change
        End If

        Offset -= LocalChange
        Return LocalChange
    End Function

    ''' <summary>
    ''' Grows a single <c>TableSpanSize</c> item.
    ''' </summary>

    Friend Function GrowBy( _
        ByVal Change As Integer) As Integer
        Offset += Change
        Return Change
    End Function

End Class
