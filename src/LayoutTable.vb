Option Explicit On

Imports System.ComponentModel

''' <summary>
''' <c>TorrolinLayoutTable</c> is a panel-like control which inherits its base
''' properties from the <c>Panel</c> class. This control when used with the
''' <c>LayoutCell</c> class will provide you with a <c>Table</c> object
''' similar in function to the HTML TABLE element.  Each <c>LayoutCell</c>
''' is placed within a specific cell of the <c>LayoutTable</c>.
''' </summary>
''' <remarks>
''' 
''' <p>
''' Each <c>LayoutCell</c> contained within this control provides
''' the row, column and span information used to
''' define and modify the behavior of the <c>LayoutTable</c>.
''' </p>
''' 
''' <p>
''' A very important concept is that the <c>LayoutCell</c> will attempt 
''' to fill the entire row that it is sitting on by taking the maximum 
''' height of all the controls that are contained within it instead of 
''' uniformly.
''' </p>
''' 
''' </remarks>

Partial Public Class TorrolinLayoutTable

    '=BEGIN SECTION: PRIVATE MEMBERS

    '=BEGIN SECTION: LAYOUT VARIABLES

    ''' <summary>
    ''' Holds the horizontal resize line segments
    ''' located for each row in the table.
    ''' </summary>
    Private m_RowLines As LineSegmentMultiList = New LineSegmentMultiList()

    ''' <summary>
    ''' Holds the vertical resize line segments
    ''' located for each column in the table.
    ''' </summary>
    Private m_ColumnLines As LineSegmentMultiList = New LineSegmentMultiList()

    '=BEGIN SECTION: SPACING VARIABLES

    ''' <summary>
    ''' Guards against re-entrant layout and mouse handling.
    ''' </summary>
    Private m_Working As Integer = 0

    '=END SECTION: SPACING VARIABLES

    '=BEGIN SECTION: CELL RESIZE VARIABLES

    ''' <summary>
    ''' Denotes which column is currently resized when the
    ''' Mouse Down event is fired.
    ''' </summary>
    Private m_ResizeCol As Short

    ''' <summary>
    ''' Denotes the X coordinate when the Mouse Down event
    ''' has been fired.
    ''' </summary>
    Private m_ResizeX As Single

    ''' <summary>
    ''' Denotes which row is currently resized when the
    ''' Mouse Down event is fired.
    ''' </summary>
    Private m_ResizeRow As Short

    ''' <summary>
    ''' Denotes the Y coordinate when the Mouse Down event
    ''' has been fired.
    ''' </summary>
    Private m_ResizeY As Single

    '=END SECTION: CELL RESIZE VARIABLES

    '=END SECTION: LAYOUT VARIABLES

    '=BEGIN SECTION: LAYOUT INFORMATION

    ''' <summary>
    ''' <c>TableSpanSizeList</c> containing the information regarding any 
    ''' <c>TableSpanSize</c> data for the column widths located within the
    ''' <c>LayoutTable</c>.
    ''' </summary>
    ''' <remarks>
    ''' The <c>TableSpanSizeList</c> is the information regarding every single
    ''' column width within the <c>LayoutTable</c> control.
    ''' </remarks>
    Private m_Columns As TableSpanSizeList = New TableSpanSizeList()

    ''' <summary>
    ''' <c>TableSpanSizeList</c> containing the information regarding any 
    ''' <c>TableSpanSize</c> data for the row height's located within the 
    ''' <c>LayoutTable</c>.
    ''' </summary>
    ''' <remarks>
    ''' The <c>TableSpanSizeList</c> is the information regarding every single
    ''' row height within the <c>LayoutTable</c> control.
    ''' </remarks>
    Private m_Rows As TableSpanSizeList = New TableSpanSizeList()

    '=END SECTION: LAYOUT INFORMATION

    '=END SECTION: PRIVATE MEMBERS

    '=BEGIN SECTION: DEFAULT VALUE OVERRIDES

    ''' <summary>
    ''' Sets all of our default values that we want for this
    ''' control at start-up.
    ''' </summary>
    Private Sub Initialize()
        '=BEGIN INITIALIZE: RESIZE VARIABLES

        m_ResizeCol = -1
        m_ResizeRow = -1
        m_Working = 0

        '=END INITIALIZE: RESIZE VARIABLES

        '=BEGIN INITIALIZE: SPACING VARIABLES

        ' The amount of pixels to leave for padding/spacing between
        ' each row in the grid.  The default value is 8.
        m_RowSpacing = 8

        ' The amount of pixels to leave for padding/spacing between
        ' each column in the grid.  The default value is 8.
        m_ColumnSpacing = 8

        '=END INITIALIZE: SPACING VARIABLES

        '=BEGIN INITIALIZE: DEFAULT CONTROL PADDING

        Me.Padding = New System.Windows.Forms.Padding(8)

        '=END INITIALIZE: DEFAULT CONTROL PADDING

        '=BEGIN INITIALIZE: DEFAULT BACKGROUND COLOR

        MyBase.BackColor = SystemColors.Control

        '=END INITIALIZE: DEFAULT BACKGROUND COLOR

        '=BEGIN INITIALIZE: DEFAULT MINIMUM SIZE FOR CUSTOMER CONTROL

        ' The minimum height of the LayoutTable.
        m_MinHeight = 32

        ' The minimum width of the LayoutTable.
        m_MinWidth = 32

        '=END INITIALIZE: DEFAULT MINIMUM SIZE FOR CUSTOMER CONTROL

        '=BEGIN INITIALIZE: DEFAULT RESIZE BAR COLORS

        ' The highlight color used to draw the resize bar between cells.
        m_ResizeLightColor = SystemColors.ControlLightLight

        ' The shadow color used to draw the resize bar between cells.
        m_ResizeShadowColor = SystemColors.ControlDark

        '=END INITIALIZE: DEFAULT RESIZE BAR COLORS

        '=BEGIN INITIALIZE: DEFAULT CELL RESIZE BEHAVIOR

        ' If a row or column can be resized, the table will 
        ' display a etched line.
        m_ResizeLines = True

        ' The increment value used with resizing cells.
        m_ResizeIncrement = 8

        '=END INITIALIZE: DEFAULT CELL RESIZE BEHAVIOR

    End Sub

    '=END SECTION: DEFAULT VALUE OVERRIDES

    '=BEGIN SECTION: PAINT (ONPAINT) OVERRIDE

    ''' <summary>
    ''' Handles drawing the the <c>LayoutTable</c> 
    ''' with the specified graphics object.
    ''' </summary>
    ''' <param name="g">The graphis object to use for the rendering.</param>
    Private Sub DrawLines( _
        ByVal g As Graphics)
        ' Without a Graphics object nothing is drawn.
        If g Is Nothing Then Exit Sub
        Dim Right As Integer
        Dim Bottom As Integer

        Right = Me.Width - 1
        Bottom = Me.Height - 1

        ' The whole surface is cleared, so all lines are redrawn from the current layout on every
        ' paint.
        g.Clear(BackColor)
        Dim LightPen As New Pen(m_ResizeLightColor)
        Dim ShadowPen As New Pen(m_ResizeShadowColor)

        Dim Position As Short
        If DesignMode Then
            For Y As Short = 0 To m_Rows.Count - 1
                ' The line sits in the middle of the gap after each row, including the last row.
                ' The spacing is divided as a Double and CShort rounds half to even. For example,
                ' Ending 100 with spacing 7 gives 103.5, which becomes 104.
                Position = CShort(m_Rows(Y).Ending + m_RowSpacing / 2)
                g.DrawLine( _
                    ShadowPen, _
                    DisplayRectangle.Left, _
                    Position, _
                    DisplayRectangle.Right, _
                    Position)
            Next Y
            For X As Short = 0 To m_Columns.Count - 1
                Position = CShort(m_Columns(X).Ending + m_ColumnSpacing / 2)
                g.DrawLine( _
                    ShadowPen, _
                    Position, _
                    DisplayRectangle.Top, _
                    Position, _
                    DisplayRectangle.Bottom)
            Next X
        ElseIf m_ResizeLines Then
            ' Each row line is drawn only over its surviving column ranges, from the Start of the
            ' first column in a segment to the Ending of its last.
            Dim M As LineSegment
            For Y As Short = 0 To m_Rows.Count - 1
                For X As Short = 0 To m_RowLines(Y).Count - 1
                    M = m_RowLines(Y)(X)
                    DrawResizeLineH(g, _
                        ShadowPen, LightPen, _
                        m_Columns(M.Start).Start, _
                        m_Columns(M.End).Ending, _
                        CInt(m_Rows(Y).Ending + m_RowSpacing / 2))
                Next X
            Next Y
            For X As Short = 0 To m_Columns.Count - 1
                For Y As Short = 0 To m_ColumnLines(X).Count - 1
                    M = m_ColumnLines(X)(Y)
                    DrawResizeLineV(g, _
                        ShadowPen, LightPen, _
                        CInt(m_Columns(X).Ending + m_ColumnSpacing / 2), _
                        m_Rows(M.Start).Start, _
                        m_Rows(M.End).Ending)
                Next Y
            Next X
        End If
        LightPen.Dispose()
        ShadowPen.Dispose()
    End Sub

    '=END SECTION: PAINT (ONPAINT) OVERRIDE

    '=BEGIN SECTION: PUBLIC MEMBERS

    '=BEGIN SECTION: ROW|COLUMN LAYOUT APPEARANCE PROPERTIES

    ''' <summary>
    ''' The number of rows in the table.
    ''' </summary>
    ''' <value>Any <c>Short</c> value of at least 1.</value>
    <Description("The number of rows in the table.")> _
    Public Property RowCount() As Short
        Get
            Return CShort(m_Rows.Count())
        End Get
        Set(ByVal Value As Short)
            ' Values below 1 are clamped to 1, so the table always has at least one row.
            If Value < 1 Then
                Value = 1
            End If
            ' The lists are resized before ComputeLayout, so the layout and the line lists use the
            ' new count.
            m_Rows.ReDimension(Value)
            ComputeLayout()
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' The number of columns in the table.
    ''' </summary>
    ''' <value>Any <c>Short</c> value of at least 1.</value>
    <Description("The number of columns in the table.")> _
    Public Property ColumnCount() As Short
        Get
            Return CShort(m_Columns.Count())
        End Get
        Set(ByVal Value As Short)
            If Value < 1 Then
                Value = 1
            End If
            m_Columns.ReDimension(Value)
            ComputeLayout()
            Refresh()
        End Set
    End Property

    Private m_RowSpacing As Short

    ''' <summary>
    ''' Number of pixels displayed between each row.
    ''' </summary>
    ''' <value>Any <c>Integer</c> value.</value>
    <Description("Number of pixels displayed between each row.")> _
    Public Property RowSpacing() As Short
        Get
            Return m_RowSpacing
        End Get
        Set(ByVal Value As Short)
            ' Changing the spacing does not lay out again. The new value applies from the next
            ' ComputeLayout, caused by a resize, a count change or a cell change.
            If Value < 0 Then
                m_RowSpacing = 0
            Else
                m_RowSpacing = Value
            End If
        End Set
    End Property

    Private m_ColumnSpacing As Short

    ''' <summary>
    ''' Number of pixels displayed between each column.
    ''' </summary>
    ''' <value>Any <c>Integer</c> value.</value>
    <Description("Number of pixels displayed between each column.")> _
    Public Property ColumnSpacing() As Short
        Get
            Return m_ColumnSpacing
        End Get
        Set(ByVal Value As Short)
            If Value < 0 Then
                m_ColumnSpacing = 0
            Else
                m_ColumnSpacing = Value
            End If
        End Set
    End Property

    '=END SECTION: ROW|COLUMN LAYOUT APPEARANCE PROPERTIES

    '=BEGIN SECTION: MINIMUM SIZE INFORMATION

    ''' <summary>
    ''' Minimum height of the table.
    ''' </summary>
    ''' <value>Any <c>Integer</c> value.</value>
    <Description("Minimum height of the table.")> _
    Public Property MinHeight() As Short
        Get
            Return CShort(m_MinHeight)
        End Get
        Set(ByVal Value As Short)
            ' Negative values are stored as 0. The field only ever holds Short values, so the
            ' CShort in the getter cannot overflow.
            If Value < 0 Then
                m_MinHeight = 0
            Else
                m_MinHeight = Value
            End If
        End Set
    End Property
    Private m_MinHeight As Integer

    ''' <summary>
    ''' Minimum width of the table.
    ''' </summary>
    ''' <value>Any <c>Integer</c> value.</value>
    <Description("Minimum width of the table.")> _
    Public Property MinWidth() As Short
        Get
            Return CShort(m_MinWidth)
        End Get
        Set(ByVal Value As Short)
            If Value < 0 Then
                m_MinWidth = 0
            Else
                m_MinWidth = Value
            End If
        End Set
    End Property
    Private m_MinWidth As Integer

    '=END SECTION: MINIMUM SIZE INFORMATION

    '=BEGIN SECTION: RESIZE FUNCTIONALITY

    ''' <summary>
    ''' The highlight color used to draw the resize bar between cells.
    ''' </summary>
    ''' <value>Any predefined value or any custom value.</value>
    <Description("The highlight color used to draw the resize bar between cells.")> _
    Public Property ResizeLightColor() As Color
        Get
            Return m_ResizeLightColor
        End Get
        Set(ByVal Value As Color)
            m_ResizeLightColor = Value
        End Set
    End Property
    Private m_ResizeLightColor As Color

    ''' <summary>
    ''' The shadow color used to draw the resize bar between cells.
    ''' </summary>
    ''' <value>Any predefined value or any custom value.</value>
    <Description("The shadow color used to draw the resize bar between cells.")> _
    Public Property ResizeShadowColor() As Color
        Get
            Return m_ResizeShadowColor
        End Get
        Set(ByVal Value As Color)
            m_ResizeShadowColor = Value
        End Set
    End Property
    Private m_ResizeShadowColor As Color

    ''' <summary>
    ''' If a row or column can be resized, the table will display a etched line.
    ''' </summary>
    ''' <value>Either True or False (default: True).</value>
    <Description("If a row or column can be resized, the table will display a etched line.")> _
    Public Property ResizeLines() As Boolean
        Get
            Return m_ResizeLines
        End Get
        Set(ByVal Value As Boolean)
            m_ResizeLines = Value
        End Set
    End Property
    Private m_ResizeLines As Boolean

    ''' <summary>
    ''' The increment value used with resizing cells.
    ''' </summary>
    ''' <value>Any <c>Short</c> value.</value>
    <Description("The increment value used with resizing cells.")> _
    Public Property ResizeIncrement() As Short
        Get
            Return m_ResizeIncrement
        End Get
        Set(ByVal value As Short)
            ' The increment is kept at 1 or more because HandleMouseMove divides by it.
            If value < 1 Then
                m_ResizeIncrement = 1
            Else
                m_ResizeIncrement = value
            End If
        End Set
    End Property
    Private m_ResizeIncrement As Short

    ''' <summary>
    ''' Used to draw the actual resize bar between any two cells vertically.
    ''' </summary>
    Private Sub DrawResizeLineH( _
        ByVal G As Graphics, _
        ByVal ShadowPen As Pen, _
        ByVal LightPen As Pen, _
        ByVal X1 As Integer, _
        ByVal X2 As Integer, _
        ByVal Y As Integer)
        ' The light pixel goes above the shadow pixel to give an etched look. DrawResizeLineV puts
        ' the shadow first, on the left.
        G.DrawLine(LightPen, X1, Y, X2, Y)
        G.DrawLine(ShadowPen, X1, Y + 1, X2, Y + 1)
    End Sub

    ''' <summary>
    ''' Used to draw the actual resize bar between any two cells horizontally.
    ''' </summary>
    Private Sub DrawResizeLineV( _
        ByVal G As Graphics, _
        ByVal ShadowPen As Pen, _
        ByVal LightPen As Pen, _
        ByVal X As Integer, _
        ByVal Y1 As Integer, _
        ByVal Y2 As Integer)
        G.DrawLine(ShadowPen, X, Y1, X, Y2)
        G.DrawLine(LightPen, X + 1, Y1, X + 1, Y2)
    End Sub

    ''' <summary>
    ''' Resizes the row and/or column being dragged to the
    ''' current mouse position, snapped to the resize increment.
    ''' </summary>
    ''' <param name="X">The current mouse X coordinate.</param>
    ''' <param name="Y">The current mouse Y coordinate.</param>
    Private Sub HandleMouseMove(ByVal X As Single, ByVal Y As Single)
        Dim Change As Single
        Dim Changed As Boolean = False
        Dim NewPosition As Integer

        If m_ResizeRow <> -1 Then
            ' Int floors, so the position snaps down to a multiple of the increment. With
            ' increment 8, Y 21 gives 16 and Y -3 gives -8.
            NewPosition = CInt(Int(Y / m_ResizeIncrement) * m_ResizeIncrement)
            ' The change is measured from the last accepted position. The first move is measured
            ' from the MouseDown point, snapped the same way.
            Change = NewPosition - m_ResizeY
            ' And does not short-circuit, so ResizeGridItem is called even when Change is 0.
            If Change <> 0 And m_Rows.ResizeGridItem(m_ResizeRow, CInt(Change)) Then
                ' The position advances only when the resize is accepted. A rejected change is
                ' retried on the next move, measured from the same start.
                m_ResizeY = NewPosition
                Changed = True
            End If
        End If
        If m_ResizeCol <> -1 Then
            NewPosition = CInt(Int(X / m_ResizeIncrement) * m_ResizeIncrement)
            Change = NewPosition - m_ResizeX
            If Change <> 0 And m_Columns.ResizeGridItem(m_ResizeCol, CInt(Change)) Then
                m_ResizeX = NewPosition
                Changed = True
            End If
        End If

        If Changed Then
            ComputeLayout()
            Refresh()
        End If
    End Sub

    '=END SECTION: RESIZE FUNCTIONALITY

    '=BEGIN SECTION: INNER SIZE PROPERTIES AND METHODS

    ''' <summary>
    ''' Gets the inner height taking into consideration any
    ''' padding and/or table size.
    ''' </summary>
    ''' <returns>The inner height of an <c>Integer</c> value.</returns>
    Private Function GetInsideHeight() As Integer
        Dim Result As Integer
        ' Below the minimum height no space is handed out. Otherwise the gaps between rows are
        ' taken off. For example, a display height of 200 with 4 rows at spacing 8 gives 200 - 24
        ' = 176.
        If Height < m_MinHeight Then
            Result = 0
        Else
            ' Here we obtain the actual inner size of the control
            ' and never return a negative value.
            Result = DisplayRectangle.Height - m_RowSpacing * (m_Rows.Count() - 1)
            If Result < 0 Then Result = 0
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Gets the inner width taking into consideration any
    ''' padding and/or table size.
    ''' </summary>
    ''' <returns>The inner width of an <c>Integer</c> value.</returns>
    Private Function GetInsideWidth() As Integer
        Dim Result As Integer
        If Width < m_MinWidth Then
            Result = 0
        Else
            ' Here we obtain the actual inner size of the control
            ' and never return a negative value.
            Result = DisplayRectangle.Width - m_ColumnSpacing * (m_Columns.Count() - 1)
            If Result < 0 Then Result = 0
        End If
        Return Result
    End Function

    '=END SECTION: INNER SIZE PROPERTIES AND METHODS

    '=BEGIN COMPUTE AND ALIGNMENT METHODS

    ''' <summary>
    ''' Computes our entire layout.
    ''' </summary>
    Private Sub ComputeLayout()
        ' The order matters. CalculateGrid sets the Start and Ending values that AlignCells and
        ' DrawLines read. ComputeLines sizes the line lists to the current row and column counts
        ' before painting indexes them.
        CalculateGrid()
        AlignCells()
        ComputeLines()
    End Sub

    ''' <summary>
    ''' Computes the resize line segments for every row and column,
    ''' leaving out the parts covered by cells that span them.
    ''' </summary>
    Private Sub ComputeLines()
        ' Every slot in range is then given a fresh list, so no segment from an earlier layout
        ' survives.
        m_ColumnLines.ReDimension(m_Columns.Count())
        m_RowLines.ReDimension(m_Rows.Count())
        Dim Cell As TorrolinLayoutCell
        Dim Span As Integer
        Dim Across As Integer
        Dim Index As Integer

        For Index = 0 To m_Rows.Count() - 1
            If m_Rows.CanResize(Index) Then
                ' A resizable row starts with one segment over all columns, and spanning cells
                ' then cut gaps into it. A fixed row gets no segments and draws no line.
                m_RowLines(Index) = New LineSegmentMulti(0, CShort(m_Columns.Count() - 1))
            Else
                m_RowLines(Index) = New LineSegmentMulti()
            End If
        Next Index
        For Index = 0 To m_Columns.Count() - 1
            If m_Columns.CanResize(Index) Then
                m_ColumnLines(Index) = New LineSegmentMulti(0, CShort(m_Rows.Count() - 1))
            Else
                m_ColumnLines(Index) = New LineSegmentMulti()
            End If
        Next Index
        For Index = 0 To Controls.Count - 1
            If TypeOf Controls(Index) Is TorrolinLayoutCell Then
                Cell = DirectCast(Controls(Index), TorrolinLayoutCell)
                If Cell.RowSpan > 1 Then
                    For Span = 0 To Cell.RowSpan - 2
                        For Across = 0 To Cell.ColumnSpan - 1
                            m_RowLines(Cell.Row + Span).RemovePoint(CShort(Cell.Column + Across))
                        Next Across
                    Next Span
                End If
                If Cell.ColumnSpan > 1 Then
                    For Span = 0 To Cell.ColumnSpan - 2
                        For Across = 0 To Cell.RowSpan - 1
                            m_ColumnLines(Cell.Column + Span).RemovePoint(CShort(Cell.Row + Across))
                        Next Across
                    Next Span
                End If
            End If
        Next Index
    End Sub

    ''' <summary>
    ''' Aligns the cells manually.
    ''' </summary>
    Public Sub AlignCells()
        ' These Width and Height locals hide the control's own Width and Height properties inside
        ' this method.
        Dim X As Integer
        Dim Y As Integer
        Dim Width As Integer
        Dim Height As Integer

        For Index As Short = 0 To Controls.Count() - 1
            If TypeOf Controls.Item(Index) Is TorrolinLayoutCell Then
                Dim CtrlCell As TorrolinLayoutCell = DirectCast(Controls(Index), TorrolinLayoutCell)
                With CtrlCell
                    ' Cells whose Row or Column lies outside the grid are not moved or resized.
                    ' Neither are cells whose span works out to a size of zero or less.
                    If (.Row >= 0) And (.Row < m_Rows.Count()) And (.Column >= 0) And (.Column < m_Columns.Count()) Then

                        ' Here we figure out the size of a control that could
                        ' potentially span across many columns and rows.
                        X = m_Columns(.Column).Start
                        ' GetSpanSize gives the size across ColumnSpan columns starting at Column.
                        Width = m_Columns.GetSpanSize(.Column, .ColumnSpan)
                        Y = m_Rows(.Row).Start
                        Height = m_Rows.GetSpanSize(.Row, .RowSpan)

                        If Width > 0 And Height > 0 Then
                            .Location = New Point(X, Y)
                            .Size = New Size(Width, Height)
                            .AlignControls()
                        End If
                    End If
                End With
            End If
        Next Index

    End Sub

    ''' <summary>
    ''' Updates the cursor along with every aspect of hilight.
    ''' </summary>
    ''' <param name="X">The current mouse X coordinate.</param>
    ''' <param name="Y">The current mouse Y corrdinate.</param>
    Private Sub UpdatePointer(ByVal X As Single, ByVal Y As Single)
        Dim NewCursor As Cursor
        Dim SuscepX As Boolean
        Dim SuscepY As Boolean

        ' The hit test runs only while no row drag is active. During a drag the row counts as
        ' under the pointer wherever the mouse is.
        If m_ResizeRow = -1 Then
            SuscepY = (m_Rows.FindResizeGridItem(CInt(Y), m_RowSpacing) <> -1)
        Else
            SuscepY = True
        End If
        If m_ResizeCol = -1 Then
            SuscepX = (m_Columns.FindResizeGridItem(CInt(X), m_ColumnSpacing) <> -1)
        Else
            SuscepX = True
        End If

        ' Being over both a row gap and a column gap gives the four-way cursor.
        If SuscepX And SuscepY Then
            NewCursor = Cursors.SizeAll
        ElseIf SuscepY Then
            NewCursor = Cursors.SizeNS
        ElseIf SuscepX Then
            NewCursor = Cursors.SizeWE
        Else
            NewCursor = Cursors.Default
        End If
        If Cursor IsNot NewCursor Then
            Cursor = NewCursor
        End If

    End Sub

    '=END SECTION: COMPUTE AND ALIGNMENT METHODS

    '=END SECTION: PUBLIC MEMBERS

    ''' <summary>
    ''' Calculates the coordinates for each of our cells 
    ''' that are in the <c>LayoutTable</c>.
    ''' </summary>
    ''' <remarks>
    ''' Each row takes the largest minimum height of its single-row cells
    ''' and each column the largest minimum width of its single-column cells.
    ''' </remarks>
    Private Sub CalculateGrid()
        Dim Cell As TorrolinLayoutCell

        ' Here we use the Controls property to properly figure out how
        ' our columns and rows will span.
        For Index As Short = 0 To m_Rows.Count() - 1
            m_Rows(Index).Reset()
        Next
        For Index As Short = 0 To m_Columns.Count() - 1
            m_Columns(Index).Reset()
        Next
        For Index As Short = 0 To Controls.Count - 1
            If TypeOf Controls(Index) Is TorrolinLayoutCell Then
                Cell = DirectCast(Controls.Item(Index), TorrolinLayoutCell)
                ' Only cells spanning a single row or column feed the minimum sizes and options.
                ' Spanning cells and cells outside the grid have no effect here.
                If (Cell.RowSpan = 1) And (Cell.Row >= 0) And (Cell.Row < m_Rows.Count) Then
                    m_Rows(Cell.Row).MergeOptions(Cell.RowOptions, Cell.GetMinHeight())
                End If
                If (Cell.ColumnSpan = 1) And (Cell.Column >= 0) And (Cell.Column < m_Columns.Count) Then
                    m_Columns(Cell.Column).MergeOptions(Cell.ColumnOptions, Cell.GetMinWidth())
                End If
            End If
        Next Index

        ' Count is never below 1 through the public setters, so this check only matters if the
        ' lists were emptied some other way.
        If m_Rows.Count() >= 1 Then
            m_Rows.CalculateSizes(GetInsideHeight(), Padding.Top, m_RowSpacing)
        End If

        If m_Columns.Count() >= 1 Then
            m_Columns.CalculateSizes(GetInsideWidth(), Padding.Left, m_ColumnSpacing)
        End If

    End Sub

    Private Sub LayoutTable_MouseLeave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' The resize cursor is kept while a drag is active, even after the pointer leaves the
        ' control.
        If m_ResizeRow = -1 And m_ResizeCol = -1 Then
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub LayoutTable_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseDown

        Dim Col, Row As Short

        ' A press on a row gap starts a row drag and a press on a column gap starts a column drag.
        ' At an intersection both start. Elsewhere both stay -1, and HandleMouseMove does nothing.
        Row = m_Rows.FindResizeGridItem(e.Y, m_RowSpacing)
        If Row <> -1 Then
            m_ResizeRow = Row
            m_ResizeY = Int(e.Y / m_ResizeIncrement) * m_ResizeIncrement
        End If

        Col = m_Columns.FindResizeGridItem(e.X, m_ColumnSpacing)
        If Col <> -1 Then
            m_ResizeCol = Col
            m_ResizeX = Int(e.X / m_ResizeIncrement) * m_ResizeIncrement
        End If

    End Sub

    Private Sub LayoutTable_MouseMove( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
         Handles Me.MouseMove

        ' The counter makes nested mouse-move or resize handling skip its work while a layout and
        ' repaint are running. It must come back to 0, or all later moves and resizes are ignored.
        If m_Working = 0 Then
            m_Working += 1
            If e.Button <> MouseButtons.None Then
                HandleMouseMove(X:=e.X, Y:=e.Y)
            End If
            UpdatePointer(X:=e.X, Y:=e.Y)
            m_Working -= 1
        End If

    End Sub

    Private Sub LayoutTable_MouseUp( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseUp

        ' Releasing any button ends both drags.
        m_ResizeRow = -1
        m_ResizeCol = -1
        Cursor = Cursors.Default

    End Sub

    Private Sub LayoutTable_Resize( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.Resize

        ' Setting Width or Height can raise Resize again before this handler finishes. Clamping
        ' first means the nested call already sees a size at or above the minimum.
        If Width < m_MinWidth Then Width = m_MinWidth
        If Height < m_MinHeight Then Height = m_MinHeight
        ' Shares the counter with MouseMove, so a resize caused by a drag's layout does not lay
        ' out a second time.
        If m_Working = 0 Then
            m_Working += 1
            ComputeLayout()
            Refresh()
            m_Working -= 1
        End If

    End Sub

    Private Sub LayoutTable_Paint( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles Me.Paint

        DrawLines(e.Graphics)

    End Sub

    '=BEGIN SECTION: DEFAULT CONSTRUCTOR METHOD

    ''' <summary>
    ''' Default constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Initialize runs after InitializeComponent, so its defaults are the ones in place when
        ' the constructor returns.
        Initialize()
    End Sub

    '=END SECTION: DEFAULT CONSTRUCTOR METHOD

    Friend Sub NotifyCellChanged()
        ' Any cell change leads to a full layout, line rebuild and repaint.
        ComputeLayout()
        Refresh()
    End Sub

    '=BEGIN SECTION: PRIVATE CLASS LINESEGMENT

    ''' <summary>
    ''' Generically stores an single line segment.
    ''' </summary>

    Private Class LineSegment

        Private m_Start As Short
        Private m_End As Short

        Public Property Start() As Short
            Get
                Return m_Start
            End Get
            Set(ByVal value As Short)
                m_Start = value
            End Set
        End Property

        Public Property [End]() As Short
            Get
                Return m_End
            End Get
            Set(ByVal value As Short)
                m_End = value
            End Set
        End Property

        Public Sub New(ByVal Start As Short, ByVal [End] As Short)
            m_Start = Start
            m_End = [End]
        End Sub

    End Class

    '=END SECTION: PRIVATE CLASS LINESEGMENT

    '=BEGIN SECTION: PRIVATE CLASS LINESEGMENTMULTI

    ''' <summary>
    ''' Generically stores multiple line segments.
    ''' </summary>

    Private Class LineSegmentMulti
        Inherits ArrayList

        Public Sub New(ByVal Start As Short, ByVal [End] As Short)
            MyBase.Add(New LineSegment(Start, [End]))
        End Sub

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Cuts one point out of the segment that holds it. For example, 0..5 minus 3 gives 0..2
        ''' and 4..5, and 0..5 minus 0 gives 1..5. A point outside every segment changes nothing.
        ''' </summary>
        Public Sub RemovePoint(ByVal Point As Short)
            Dim Location As Short

            Location = PointIndex(Point)
            If Location <> -1 Then
                Dim T As LineSegment
                Dim L As LineSegment = DirectCast(MyBase.Item(Location), LineSegment)
                ' A segment of one point is removed rather than left with Start greater than End.
                If Point = L.Start And Point = L.End Then
                    MyBase.RemoveAt(Location)
                Else
                    If Point = L.Start Then
                        L.Start += CShort(1)
                    ElseIf Point = L.End Then
                        L.End -= CShort(1)
                    Else  'Point > L.Start And Point < L.End
                        T = New LineSegment(CShort(Point + 1), L.End)
                        L.End = CShort(Point - 1)
                        ' The right half goes straight after the left half, so the segments stay
                        ' in ascending order and PointIndex still finds the first match.
                        MyBase.Insert(Location + 1, T)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Returns the index of the first segment whose Start..End contains the point, or -1 when
        ''' none does.
        ''' </summary>
        Private Function PointIndex( _
            ByVal Point As Short) As Short

            Dim Found As Boolean = False
            Dim Counter As Integer = 0

            Dim Result As Integer = -1

            Do While (Counter < Count) And Not Found
                Dim El As LineSegment = DirectCast(MyBase.Item(Counter), LineSegment)
                If (Point >= El.Start And Point <= El.End) Then
                    Result = Counter
                    Found = True
                Else
                    Counter += 1
                End If
            Loop

            Return CShort(Result)

        End Function

        '=BEGIN SECTION: OVERRIDDEN METHODS
        '=BEGIN SECTION: OVERRIDDEN ARRAYLIST METHODS

        ''' <summary>
        ''' Gets or sets the <c>LineSegment</c> at the specified <c>Index</c>.
        ''' </summary>

        Default Public Overloads Property Item( _
            ByVal Index As Integer) As LineSegment
            Get
                Return DirectCast(MyBase.Item(Index), LineSegment)
            End Get
            Set(ByVal Value As LineSegment)
                MyBase.Item(Index) = Value
            End Set
        End Property

        Public Overloads Function Add(ByVal Item As LineSegment) As Integer
            Return MyBase.Add(Item)
        End Function

        '=END SECTION: OVERRIDDEN ARRAYLIST METHODS
        '=END SECTION: OVERRIDDEN METHODS

    End Class

    '=END SECTION: PRIVATE CLASS LINESEGMENTMULTI

    '=BEGIN SECTION: PRIVATE CLASS LINESEGMENTMULTILIST

    ''' <summary>
    ''' Generically stores an list of <c>LineSegmentMulti</c> objects.
    ''' </summary>
    ''' <seealso cref="TorrolinLayoutTable.LineSegmentMulti" />
    ''' <remarks>
    ''' Mostly used in the <c>LayoutTable</c> control to indicate regions
    ''' of spanning rows or cells depending on the table index/coordinate.
    ''' </remarks>

    Private Class LineSegmentMultiList

        ''' <summary>
        ''' List of <c>LineSegmentMulti</c> objects we need to track.
        ''' </summary>

        Private m_List() As LineSegmentMulti


        ''' <summary>
        ''' Number of active (i.e. non-null) items currently being tracked.
        ''' </summary>

        Private m_Count As Integer

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Retrieves the total <c>Count</c> of active <c>LineSegmentMulti</c>
        ''' objects that is currently being managed.
        ''' </summary>
        ''' <returns>The current number of active <c>LineSegmentMulti</c> objects.</returns>

        Public Function Count() As Integer
            Return m_Count
        End Function

        ''' <summary>
        ''' Get/Set the item at the specified <c>Index</c>.
        ''' </summary>
        ''' <param name="Index">Specific index to obtain the <c>LineSegmentMulti</c> object.</param>
        ''' <returns>The object at the request index.</returns>

        Default Public Property Item( _
            ByVal Index As Integer) As LineSegmentMulti
            Get
                If Index >= 0 And Index < m_Count Then
                    Return m_List(Index)
                Else
                    ' An out-of-range read returns a new list that is not stored. Changes made to
                    ' it are lost, and the setter ignores out-of-range writes as well.
                    Return New LineSegmentMulti()
                End If
            End Get
            Set(ByVal Value As LineSegmentMulti)
                If Index >= 0 And Index < m_Count Then
                    m_List(Index) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Adds the specified <c>LineSegmentMulti</c> object 
        ''' to the <c>LineSegmentMultiList</c>.
        ''' </summary>
        ''' <param name="Item">Item to add.</param>
        ''' <returns>The last index (usually Count - 1).</returns>

        Public Function Add(ByRef Item As LineSegmentMulti) As Integer
            ' The array grows by one slot on each Add.
            m_Count += 1
            ReDim Preserve m_List(m_Count - 1)
            m_List(m_Count - 1) = Item
            Return m_Count - 1
        End Function

        ''' <summary>
        ''' Redimensions the <c>LineSegmentMulti</c> objects.
        ''' </summary>
        ''' <param name="Size">New number of active objects desired.</param>

        Public Sub ReDimension( _
            ByVal Size As Integer)
            ' ReDim Preserve keeps the existing entries, and any new slots are Nothing until
            ' assigned. A size of 0 or less drops the array, so the next Add starts again at index
            ' 0.
            If Size <= 0 Then
                m_Count = 0
                m_List = Nothing
            Else
                m_Count = Size
                ReDim Preserve m_List(m_Count - 1)
            End If
        End Sub

    End Class

    '=END SECTION: PRIVATE CLASS LINESEGMENTMULTILIST

End Class
