Option Compare Text

Imports System.ComponentModel
Imports System.ComponentModel.Design

''' <summary>
''' Provides a table to hold data.
''' </summary>
''' <remarks></remarks>
Partial Public Class CodeTable
    Inherits System.Windows.Forms.UserControl

#Region "Constants/Enumerators/DataStructures"
    ''' <summary>
    ''' Passed as the layout width to MeasureString so a measurement is never capped by a cell's
    ''' width.
    ''' </summary>
    Const MEASURE_MAX As Integer = 1000000
    Const ELLIPSIS As Char = "…"c

    ''' <summary>
    ''' Indicates how cell data should be displayed if it exceeds the
    ''' table's boundaries.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ColumnAlign
        ''' <summary>
        ''' Left justify the data in the cell.
        ''' </summary>
        Left

        ''' <summary>
        ''' Right justify the data in the cell.
        ''' </summary>
        Right

        ''' <summary>
        ''' Center the data in the cell.
        ''' </summary>
        Center
    End Enum

    Public Enum EllipsisMode
        None
        Left
        Right
    End Enum

    ''' <summary>
    ''' Selects whether text is laid out from the left edge, or placed character by character from
    ''' the right edge.
    ''' </summary>
    Private Enum DirectionConfig
        LeftToRight
        RightToLeft
    End Enum

    ''' <summary>
    ''' Indicates how row highlighting should be handled.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SelectionMode
        ''' <summary>
        ''' Selection highlighting will not be performed.
        ''' </summary>
        None

        ''' <summary>
        ''' Only the last selected row will be highlighted.
        ''' </summary>
        Highlight

        ''' <summary>
        ''' Multiple rows will be allowed to be highlighted.  Clicking
        ''' a selected row will deselect it.
        ''' </summary>
        Toggle
    End Enum

    ''' <summary>
    ''' Indicates how data within a cell should be sized.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SizeMode
        ''' <summary>
        ''' No altering of data in cell, data showing beyond cell boundry is acceptable.
        ''' </summary>
        None

        ''' <summary>
        ''' No altering of data in cell, but cell grows to fit data.
        ''' </summary>
        Expand

        ''' <summary>
        ''' No altering of data in cell, data is cropped with ellipsis
        ''' appearing on left side of cell to indicate cropping.
        ''' </summary>
        EllipsisLeft

        ''' <summary>
        ''' No altering of data in cell, data is cropped with ellipsis
        ''' appearing on right side of cell to indicate cropping.
        ''' </summary>
        EllipsisRight
    End Enum

    ''' <summary>
    ''' Indicates the measurements used to position and draw text
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure TextConfig
        ''' <summary>
        ''' Rectangle within which the text is drawn
        ''' </summary>
        ''' <remarks></remarks>
        Dim Rect As RectangleF

        ''' <summary>
        ''' Left to right, or right to left from the right edge
        ''' </summary>
        ''' <remarks></remarks>
        Dim Direction As DirectionConfig

        ''' <summary>
        ''' If False, don't draw anything
        ''' </summary>
        ''' <remarks></remarks>
        Dim DrawText As Boolean
    End Structure

    ''' <summary>
    ''' Raised only when both a row and a column were resolved under the pointer; the header band
    ''' never raises it.
    ''' </summary>
    Public Event RowClicked(ByVal e As MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
    Public Event RowDoubleClicked(ByVal e As MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)

#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Index of the row drawn directly under the header.
    ''' </summary>
    Private m_RowStart As Integer
    Private m_RowsDisplayed As Integer
    ''' <summary>
    ''' Horizontal scroll position in pixels; column 0 starts at minus this value.
    ''' </summary>
    Private m_ColumnOffsetX As Integer
    Private m_ColumnDisplayMax As Integer
    Private m_TextFormat As System.Drawing.StringFormat
    Private m_HeaderStyle As TextStyle
    Private m_HeaderBorderColor As TextStyleColor
    Private m_SelectionStyle As TextStyle
    Private m_GridColumnColor As TextStyleColor
    Private m_GridRowColor As TextStyleColor
    Private m_SelectedRows As New CodeTable.RowList
    Private m_RowHeight As Integer
    Private m_HeaderHeight As Integer
    Private m_HeaderPadding As Integer
    Private m_Rows As New CodeTable.RowList
    Private m_Columns As New CodeTable.ColumnList
    Private m_RowMinHeight As Short
    Private m_RowPadding As Short
    Private m_ColumnPadding As Short
    Private m_SelectMax As Integer
    Private m_TableBackColor As Drawing.Color
    Private m_SelectMode As CodeTable.SelectionMode
    ''' <summary>
    ''' Re-entry counter for the scroll bar handlers; non-zero means a handler is already running.
    ''' </summary>
    Private m_Working As Integer = 0
    Private m_ResizeColumn As Integer
    Private m_Graphics As Graphics
    ''' <summary>
    ''' Set between BeginPopulate and EndPopulate; suppresses metric recalculation and repaints.
    ''' </summary>
    Private m_Populating As Boolean

#End Region

    ''' <summary>
    ''' Holds detailed information about the information that is included
    ''' in a row.
    ''' </summary>
    ''' <remarks>
    ''' Although the Row object inherits from the ArrayList object, the Row
    ''' object is meant to contain various types of objects.  In other words,
    ''' the first position in the array can contain a String, the second 
    ''' position contain a number, and the third position hold an Image.
    ''' </remarks>
    Public Class Row
        Inherits System.Collections.ArrayList

        Private m_Selected As Boolean
        Private m_Owner As CodeTable
        Friend Style As TextStyle

        ''' <summary>
        ''' Holds an arbitrary object for the use of the developer.
        ''' </summary>
        ''' <remarks></remarks>
        Public Tag As Object

        ''' <summary>
        ''' Defines the foreground color (text color) for this particular
        ''' row.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ForeColor() As System.Drawing.Color
            Get
                Return Me.Style.ForeColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                Me.Style.ForeColor = value
                Me.UpdateOwner()
            End Set
        End Property

        ''' <summary>
        ''' Defines the background color for this particular row.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BackColor() As System.Drawing.Color
            Get
                Return Me.Style.BackColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                Me.Style.BackColor = value
                Me.UpdateOwner()
            End Set
        End Property

        ''' <summary>
        ''' Defines the instance of the CodeTable object on which this
        ''' row is placed.
        ''' </summary>
        ''' <value>Instance of the CodeTable object on which this row is placed.</value>
        ''' <remarks>This property must be set to change the background color, 
        ''' foreground color, and selection state.</remarks>
        Public Property Owner() As CodeTable
            Get
                Return Me.m_Owner
            End Get
            Set(ByVal value As CodeTable)
                ' Nothing is ignored, so once a row has an owner it cannot be detached through
                ' this property.
                If value Is Nothing Then Exit Property
                Me.m_Owner = value
            End Set
        End Property

        ''' <summary>
        ''' Indicates whether or not this row has been selected.
        ''' </summary>
        ''' <remarks>This property must be set to change the background color, 
        ''' foreground color, and selection state.</remarks>
        Public Property Selected() As Boolean
            Get
                Return Me.m_Selected
            End Get
            Set(ByVal value As Boolean)
                ' Setting this routes through the owner's ProcessRowSelect, which can undo the
                ' change according to the selection mode and SelectMax.
                Me.m_Selected = value
                Me.UpdateOwner()
            End Set
        End Property

        ''' <summary>
        ''' Marks the row as either being selected or not.  This is called
        ''' by the Owner object.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Friend Sub SetSelected(ByVal value As Boolean)
            ' Sets the flag without notifying the owner. The owner uses this inside
            ' ProcessRowSelect, where the public setter would call back into it.
            Me.m_Selected = value
        End Sub

        ''' <summary>
        ''' Adds a single text string to the Row
        ''' </summary>
        ''' <param name="Text"></param>
        ''' <remarks></remarks>
        Public Shadows Sub Add(ByVal Text As String)
            ' Appends without notifying the owner.
            MyBase.Add(Text)
        End Sub

        ''' <summary>
        ''' CodeTable.Add forwards its ParamArray as an array, so each element becomes one cell.
        ''' </summary>
        Public Sub New(ByVal ParamArray Items() As Object)
            Dim i As Integer

            For i = 0 To Items.Count - 1
                MyBase.Add(Items(i))
            Next i

            ' Default row style is black text on a transparent background, leaving the table
            ' background visible.
            Me.Style = New TextStyle(Color.Black, Color.Transparent)
        End Sub

        ''' <summary>
        ''' Creates a new instance of the Row object.
        ''' </summary>
        Public Sub New()
            Me.Style = New TextStyle(Color.Black, Color.Transparent)
        End Sub

        Default Public Overloads Property Item(ByVal [Column] As Integer) As Object
            Get
                ' Out-of-range columns read as an empty string, which lets rows with fewer cells
                ' than columns draw and measure as blanks.
                If Column >= 0 And Column < MyBase.Count Then
                    Return MyBase.Item(Column)
                Else
                    Return ""
                End If
            End Get
            Set(ByVal value As Object)
                ' Writes outside the existing cells are silently dropped; cells are only created
                ' by Add or the constructor.
                If Column >= 0 And Column < MyBase.Count Then
                    MyBase.Item(Column) = value
                    Me.UpdateOwner()
                End If
            End Set
        End Property

        Private Sub UpdateOwner()
            If Me.Owner IsNot Nothing Then
                Me.Owner.NotifyRowUpdated(Me)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Holds a collection of Row objects.
    ''' </summary>
    ''' <remarks>
    ''' Because this class is exposed via properties on the CodeTable object
    ''' directly, this collection is not created with the AddressOf creation
    ''' method.  Instead, the entire collection is combined into this class.
    ''' </remarks>
    Public Class RowList
        Private m_List As System.Collections.ArrayList = New System.Collections.ArrayList
        Friend Owner As CodeTable

        Friend Sub New()
        End Sub

        Public Function Add(ByRef R As CodeTable.Row) As Integer
            Dim i As Integer

            ' Row.Owner ignores Nothing, so a list without an owner leaves the row's existing
            ' owner unchanged.
            R.Owner = Me.Owner
            i = m_List.Add(R)
            ' Notification comes after the add so the index passed to NotifyRowAdded is already
            ' valid.
            Me.NotifyOwnerAdd(i)

            Return i
        End Function

        Public Function Add() As Integer
            Dim i As Integer
            Dim R As New CodeTable.Row
            R.Owner = Me.Owner
            i = Me.m_List.Add(R)
            Me.NotifyOwnerAdd(i)
            Return i
        End Function

        Public Sub Insert(ByVal Index As Integer, ByRef R As CodeTable.Row)
            R.Owner = Me.Owner
            Me.m_List.Insert(Index, R)
            Me.NotifyOwnerAdd(Index)
        End Sub

        Default Public Property Text(ByVal Row As Integer, ByVal Column As Integer) As String
            Get
                If Row >= 0 And Row <= m_List.Count - 1 Then
                    Return Me.Item(Row).Item(Column)
                Else
                    Return ""
                End If
            End Get
            Set(ByVal value As String)
                ' For an out-of-range row, Item returns a detached row, so the write is discarded.
                Me.Item(Row).Item(Column) = value
            End Set
        End Property

        Public Property Item(ByVal Index As Integer) As CodeTable.Row
            Get
                If Index >= 0 And Index <= m_List.Count - 1 Then
                    Return m_List.Item(Index)
                Else
                    ' Out-of-range reads return a new detached row holding one empty cell, never
                    ' Nothing.
                    Return New Row("")
                End If
            End Get
            Set(ByVal value As CodeTable.Row)
                m_List.Item(Index) = value
            End Set
        End Property

        Private Sub NotifyOwnerUpdate(ByVal R As Row)
            If Me.Owner IsNot Nothing Then
                Me.Owner.NotifyRowUpdated(R)
            End If
        End Sub

        Private Sub NotifyOwnerAdd(ByVal Index As Integer)
            If Me.Owner IsNot Nothing Then
                Me.Owner.NotifyRowAdded(Index)
            End If
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.m_List.Count
            End Get
        End Property

        ''' <summary>
        ''' No owner notification; callers refresh the table themselves.
        ''' </summary>
        Friend Sub Clear()
            Me.m_List.Clear()
        End Sub

        Friend Sub Remove(ByVal R As CodeTable.Row)
            Me.m_List.Remove(R)
        End Sub

        Friend Function Contains(ByVal R As CodeTable.Row) As Boolean
            Return Me.m_List.Contains(R)
        End Function

    End Class

    ''' <summary>
    ''' Holds information that determines how a column is displayed by
    ''' the CodeTable.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <DesignTimeVisible(False)> _
    Public Class Column
        Implements System.ComponentModel.IComponent

        Private m_Title As String
        Private m_Align As CodeTable.ColumnAlign
        Private m_Font As Drawing.Font
        Private m_Ellipsis As CodeTable.EllipsisMode
        Private m_ExpandToContents As Boolean
        Private m_Resizable As Boolean
        Private m_MinWidth As Integer
        Private m_Width As Integer
        ''' <summary>
        ''' Widest measured cell content in pixels, maintained by UpdateContentWidth.
        ''' </summary>
        Friend ContentWidth As Integer
        Friend OffsetRight As Integer
        Friend Keywords As New KeywordSet
        Private m_HeaderAlign As CodeTable.ColumnAlign
        Friend Owner As CodeTable

        ''' <summary>
        ''' Used when a column already has an owner, so one Column object never belongs to two
        ''' tables. The copy starts with its own empty keyword set and default header alignment.
        ''' </summary>
        Friend Sub New(ByVal Col As CodeTable.Column)
            With Col
                Me.m_Title = .Title
                Me.m_Ellipsis = .Ellipsis
                Me.m_Width = .Width
                Me.m_MinWidth = .MinWidth
                Me.m_Font = .Font
                Me.m_Align = .Align
                Me.m_Resizable = .Resizable
                Me.m_ExpandToContents = .ExpandToContents
            End With
        End Sub

        ''' <summary>
        ''' Creates a new instance of the Column class.  This class contains
        ''' Column objects that hold information to configure a particular
        ''' column.  This instance is most likely being added to a ColumnList
        ''' collection, instead of being used on its own.
        ''' </summary>
        Public Sub New()
            ' The parameterless constructor defaults to left alignment, while the titled
            ' constructor defaults to centre.
            Me.m_Font = System.Drawing.SystemFonts.DefaultFont
            Me.m_Title = "Untitled"
            Me.m_Ellipsis = CodeTable.EllipsisMode.Right
            Me.m_Width = 64
            Me.m_MinWidth = 8
            Me.m_Align = CodeTable.ColumnAlign.Left
            Me.m_Resizable = True
            Me.m_ExpandToContents = False
        End Sub

        ''' <summary>
        ''' Creates a new instance of the Column class.  This class contains
        ''' Column objects that hold information to configure a particular
        ''' column.  This instance is most likely being added to a ColumnList
        ''' collection, instead of being used on its own.
        ''' </summary>
        ''' <param name="Title">Text to appear on the header for this column.</param>
        ''' <param name="Align">Specifies whether the data will be justified left, right, or centered within this column.</param>
        ''' <param name="Ellipsis">Specifies if an ellipsis (...) should be placed on the left or right side of the column's data if the cell's width is too small.</param>
        ''' <param name="Width">Contains the initial width of the column.</param>
        ''' <param name="Resizable">True means the end-user can resize the column, otherwise False.</param>
        ''' <param name="ExpandToContents">True means if the Column will expand to fit the largest data
        ''' item held in the cell.</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Title As String, _
                    Optional ByVal Align As CodeTable.ColumnAlign = CodeTable.ColumnAlign.Center, _
                    Optional ByVal Ellipsis As CodeTable.EllipsisMode = CodeTable.EllipsisMode.Right, _
                    Optional ByVal Width As Integer = 64, _
                    Optional ByVal Resizable As Boolean = True, _
                    Optional ByVal ExpandToContents As Boolean = False)

            Me.m_Font = System.Drawing.SystemFonts.DefaultFont
            Me.m_Title = Title
            Me.m_Ellipsis = Ellipsis
            Me.m_Width = Width
            Me.m_MinWidth = 8
            Me.m_Align = Align
            Me.m_Resizable = Resizable
            Me.m_ExpandToContents = ExpandToContents
        End Sub

        Private Sub NotifyOwner()
            If Me.Owner Is Nothing Then Exit Sub
            Me.Owner.NotifyColumnUpdated()
        End Sub

        ''' <summary>
        ''' String that goes into the column's header which identifies the
        ''' column.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Title() As String
            Get
                Return Me.m_Title
            End Get
            Set(ByVal value As String)
                Me.m_Title = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Indicates the alignment (left/right/center) of text in the cells
        ''' for this particular column.
        ''' </summary>
        ''' <remarks>
        ''' This column can be overriden for specific Cells.
        ''' </remarks>
        Public Property Align() As CodeTable.ColumnAlign
            Get
                Return Me.m_Align
            End Get
            Set(ByVal value As CodeTable.ColumnAlign)
                Me.m_Align = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Indicates the alignment (left/right/center) of text in the
        ''' header cell of this column.
        ''' </summary>
        Public Property HeaderAlign() As CodeTable.ColumnAlign
            Get
                Return Me.m_HeaderAlign
            End Get
            Set(ByVal value As CodeTable.ColumnAlign)
                Me.m_HeaderAlign = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Font used in each of the cells for this column.
        ''' </summary>
        Public Property Font() As System.Drawing.Font
            Get
                Return Me.m_Font
            End Get
            Set(ByVal value As System.Drawing.Font)
                Me.m_Font = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Configures the Column as to how data should be handled when the data
        ''' within the Cell is too large to be displayed in the space provided.
        ''' This column can be overriden for specific Cells.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Ellipsis() As CodeTable.EllipsisMode
            Get
                Return Me.m_Ellipsis
            End Get
            Set(ByVal value As CodeTable.EllipsisMode)
                Me.m_Ellipsis = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Indicates if the Column will expand to fit the largest data
        ''' item held in the column.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ExpandToContents() As Boolean
            Get
                Return Me.m_ExpandToContents
            End Get
            Set(ByVal value As Boolean)
                Me.m_ExpandToContents = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Indicates the width of the column in pixels.  This column will not
        ''' fold the width if ExpandToContents is True and the cell contains
        ''' an item that is larger than this value.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Width() As Integer
            Get
                Return Me.m_Width
            End Get
            Set(ByVal value As Integer)
                Me.m_Width = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Changes the width without notifying the owner, for callers that recompute metrics
        ''' themselves.
        ''' </summary>
        Friend Sub SetWidth(ByVal value As Integer)
            Me.m_Width = value
        End Sub

        ''' <summary>
        ''' Indicates the smallest width that the column can be.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MinWidth() As Integer
            Get
                Return Me.m_MinWidth
            End Get
            Set(ByVal value As Integer)
                Me.m_MinWidth = value
                Me.NotifyOwner()
            End Set
        End Property

        ''' <summary>
        ''' Indicates if the user can change the size of this column manually.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Resizable() As Boolean
            Get
                Return Me.m_Resizable
            End Get
            Set(ByVal value As Boolean)
                Me.m_Resizable = value
                Me.NotifyOwner()
            End Set
        End Property

        Public Event Disposed As EventHandler Implements IComponent.Disposed

        Private m_Site As ISite

        Public Property Site() As ISite Implements IComponent.Site
            Get
                Return Me.m_Site
            End Get
            Set(ByVal value As ISite)
                Me.m_Site = value
            End Set
        End Property

        ' IDisposable
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Do not change or add Overridable to these methods.
        ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class


    Public Class ColumnList
        Inherits System.Collections.CollectionBase

        Friend Owner As CodeTable

        Public Sub New()
        End Sub

        Public Function Add(ByVal value As CodeTable.Column) As Integer
            Dim Col As CodeTable.Column
            Dim i As Integer

            ' An already owned column is copied rather than shared.
            If value.Owner Is Nothing Then
                Col = value
            Else
                Col = New CodeTable.Column(value)
            End If

            Col.Owner = Me.Owner

            If Col.Font Is Nothing AndAlso Me.Owner IsNot Nothing AndAlso Me.Owner.Font IsNot Nothing Then
                Col.Font = Me.Owner.Font
            End If

            ' InnerList.Add bypasses CollectionBase's OnInsertComplete hook, so the owner is
            ' notified here explicitly, once the column is in the list.
            i = Me.InnerList.Add(Col)
            Me.NotifyOwner()
            Return i
        End Function

        Default Public Property Item(ByVal Index As Integer) As CodeTable.Column
            Get
                If Index >= 0 And Index <= Me.InnerList.Count - 1 Then
                    Return Me.InnerList.Item(Index)
                Else
                    Return New CodeTable.Column("", CodeTable.ColumnAlign.Center, CodeTable.EllipsisMode.Right, 64, True, False)
                End If
            End Get
            Set(ByVal value As CodeTable.Column)
                Me.InnerList.Item(Index) = value
            End Set
        End Property

        Private Sub NotifyOwner()
            If Me.Owner Is Nothing Then Exit Sub
            Me.Owner.NotifyColumnUpdated()
        End Sub

        ''' <summary>
        ''' These hooks fire for inserts, removals and sets made through the IList interface, as the
        ''' designer's collection editor does.
        ''' </summary>
        Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
            Me.NotifyOwner()
            MyBase.OnInsertComplete(index, value)
        End Sub

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            Me.NotifyOwner()
            MyBase.OnRemoveComplete(index, value)
        End Sub

        Protected Overrides Sub OnSetComplete(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            Me.NotifyOwner()
            MyBase.OnSetComplete(index, oldValue, newValue)
        End Sub

    End Class

    ''' <summary>
    ''' Adds a new row to the CodeTable object.
    ''' </summary>
    Public Sub Add(ByVal ParamArray Items() As Object)
        Me.m_Rows.Add(New CodeTable.Row(Items))
    End Sub

    ''' <summary>
    ''' Defines the collection of columns currently stored in the CodeTable.
    ''' </summary>
    ''' <remarks></remarks>
    <Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Columns() As CodeTable.ColumnList
        Get
            Return Me.m_Columns
        End Get
    End Property

    ''' <summary>
    ''' Defines the collection of rows currently stored in the CodeTable.
    ''' This property returns an object which allows for the access and
    ''' storage of the actual data held in the CodeTable.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Rows() As CodeTable.RowList
        Get
            Return Me.m_Rows
        End Get
    End Property

    ''' <summary>
    ''' Defines the collection of rows that are currently selected in the
    ''' CodeTable.
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public ReadOnly Property SelectedRows() As CodeTable.RowList
        Get
            Return Me.m_SelectedRows
        End Get
    End Property

#Region "Drawing Methods"

    ''' <summary>
    ''' Draws the headers at the top of the table
    ''' </summary>
    ''' <param name="g"></param>
    ''' <remarks></remarks>
    Private Sub DrawHeaders(ByRef g As Graphics)
        If g Is Nothing Then Exit Sub

        Dim Col As CodeTable.Column
        Dim Config As CodeTable.TextConfig
        Dim CurrentX As Integer
        Dim i As Integer

        With g
            .FillRectangle(Me.m_HeaderStyle.BackBrush, _
                            g.ClipBounds.Left, _
                            0, _
                            g.ClipBounds.Width, _
                            Me.m_HeaderHeight)
        End With

        ' Headers start at the negative scroll offset so they stay aligned with the cell columns.
        CurrentX = -Me.m_ColumnOffsetX

        ' Draw the Column headers
        i = 0
        Do While CurrentX < g.ClipBounds.Right And i < Me.m_Columns.Count
            Col = Me.m_Columns.Item(i)

            If (CurrentX + Col.Width) > g.ClipBounds.Left Then
                ' Calculate the measurements of the text
                Config = Me.DrawTextConfig(g, _
                                        Col.Title, _
                                        MyBase.Font, _
                                        Col.HeaderAlign, _
                                        CodeTable.EllipsisMode.Right, _
                                        Me.m_HeaderStyle, _
                                        0, _
                                        CurrentX, _
                                        Col.Width, _
                                        Me.m_HeaderHeight, _
                                        Me.m_ColumnPadding, _
                                        Me.m_RowPadding)

                ' Draw the header text
                Me.DrawText(g, Col.Title, MyBase.Font, Config, Me.m_HeaderStyle)

            End If

            CurrentX += Col.Width

            Col = Nothing
            i += 1
        Loop

    End Sub

    ''' <summary>
    ''' Clicked is True only for mouse input. Programmatic changes arrive here with False through
    ''' NotifyRowUpdated and only reconcile SelectedRows with the row's flag.
    ''' </summary>
    Friend Sub ProcessRowSelect(ByRef R As CodeTable.Row, ByVal Clicked As Boolean)
        With R
            Select Case Me.m_SelectMode
                Case CodeTable.SelectionMode.None
                    ' In None mode the flag is always forced off, whether set by click or by code.
                    .SetSelected(False)

                Case CodeTable.SelectionMode.Highlight
                    If Clicked = True Or .Selected Then
                        Me.SelectSingleRow(R)
                    Else
                        Me.m_SelectedRows.Remove(R)
                    End If

                Case CodeTable.SelectionMode.Toggle
                    If Clicked = True Then
                        R.SetSelected(Not R.Selected)
                    End If

                    ' After toggling, the row is kept selected only within SelectMax. A limit of 0
                    ' keeps nothing selected, 1 behaves like single selection, and at the limit a
                    ' new selection is refused.
                    If .Selected Then
                        If Me.m_SelectedRows.Contains(R) Then
                            ' Already counted; a colour or cell of a selected row changed.
                        ElseIf Me.m_SelectMax = 0 Then
                            .SetSelected(False)
                        ElseIf Me.m_SelectMax = 1 Then
                            Me.SelectSingleRow(R)
                        ElseIf Me.m_SelectedRows.Count = Me.m_SelectMax Then
                            .SetSelected(False)
                        Else
                            Me.m_SelectedRows.Add(R)
                        End If
                    Else
                        ' ArrayList.Remove does nothing when the row is not in the list.
                        Me.m_SelectedRows.Remove(R)
                    End If
            End Select

        End With

        Me.RefreshTable()
    End Sub

    Friend Sub NotifyColumnUpdated()
        ' While populating, column changes are not applied to metrics; EndPopulate recomputes
        ' them.
        If Me.m_Populating Then Exit Sub

        Me.CalcColumnMetrics()
        Me.ComputeRowHeight()
        Me.RefreshTable()
    End Sub

    Friend Sub NotifyRowUpdated(ByVal R As CodeTable.Row)
        ' Content widths are tracked even while populating so that EndPopulate has correct widths
        ' without a second pass over the rows.
        Me.UpdateContentWidth(R)

        If Me.m_Populating Then Exit Sub

        Me.ProcessRowSelect(R, False)
        Me.CalcColumnMetrics()
        Me.RefreshTable()
    End Sub

    Friend Sub NotifyRowAdded(ByVal Index As Integer)
        Me.UpdateContentWidth(Me.m_Rows.Item(Index))

        If Me.m_Populating Then Exit Sub

        Me.CalcColumnMetrics()
        Me.RefreshTable()
    End Sub

    Public Sub ClearRows()
        ' Column content widths are kept; they are not reset by clearing rows.
        Me.m_Rows.Clear()
        Me.m_SelectedRows.Clear()
        Me.RefreshTable()
    End Sub

    Public Sub ClearColumns()
        Me.m_Columns.Clear()
        Me.m_Rows.Clear()
        Me.m_SelectedRows.Clear()
        Me.RefreshTable()
    End Sub

    Private Sub DrawCell(ByRef g As Graphics, _
                        ByVal Item As Object, _
                        ByVal Col As CodeTable.Column, _
                        ByVal Style As TextStyle, _
                        ByVal PlainText As Boolean, _
                        ByVal DrawTop As Integer, _
                        ByVal DrawLeft As Integer, _
                        ByVal DrawWidth As Integer, _
                        ByVal DrawHeight As Integer)

        If Item Is Nothing Then Exit Sub

        With Col
            If TypeOf Item Is Drawing.Image Then
                ' Draw an Image
                Me.DrawImage(g, CType(Item, System.Drawing.Image), .Align, DrawTop, DrawLeft, DrawWidth, DrawHeight)

            Else
                ' Draw a text string

                ' Calculate the coordinates that will contain the text
                Dim Config As CodeTable.TextConfig = Me.DrawTextConfig(g, _
                                            Item.ToString, _
                                            .Font, _
                                            .Align, _
                                            .Ellipsis, _
                                            Style, _
                                            DrawTop, _
                                            DrawLeft, _
                                            DrawWidth, _
                                            DrawHeight, _
                                            m_ColumnPadding, _
                                            m_RowPadding)

                ' Selected rows pass PlainText so keyword colours do not override the selection
                ' colours.
                If PlainText = True Or .Keywords.Count = 0 Then
                    Me.DrawText(g, Item.ToString, .Font, Config, Style)
                Else
                    Me.DrawTextKeyword(g, Item.ToString, .Font, Config, Style, .Keywords)
                End If
            End If
        End With
    End Sub

    Private Sub DrawTextKeyword(ByRef g As Graphics, _
                            ByRef Text As String, _
                            ByVal DrawFont As Font, _
                            ByVal Config As CodeTable.TextConfig, _
                            ByVal Style As TextStyle, _
                            ByVal Keywords As KeywordSet)

        Dim i As Integer
        Dim j As Integer
        Dim p As PointF
        Dim r As RectangleF
        Dim CurrentMatch As KeywordSet.Match
        Dim Matches() As KeywordSet.Match
        Dim Width As Single
        Dim TextWidth As Single
        Dim DrawStyle As TextStyle

        If Not Config.DrawText Then Exit Sub
        Matches = Keywords.Parse(Text)
        ' An empty parse result draws nothing at all for this cell, not even plain text.
        If Matches.Count = 0 Then Exit Sub

        Width = Config.Rect.Width

        Select Case Config.Direction
            Case CodeTable.DirectionConfig.LeftToRight
                i = 0
                p.X = Config.Rect.Left

                ' The remaining Width drops by each match's measured width. The loop stops once it
                ' goes negative, so matches that start past the right edge are never measured or
                ' drawn.
                Do While i < Matches.Count And Width >= 0

                    CurrentMatch = Matches(i)
                    If CurrentMatch.Type Is Nothing Then
                        DrawStyle = Style
                    Else
                        DrawStyle = CurrentMatch.Type.Style
                    End If

                    r = New RectangleF(p.X, Config.Rect.Top, Width, Config.Rect.Height)
                    ' Each match is drawn into a rectangle that runs from its start to the right
                    ' edge of the cell, so its background fill covers everything to the right and
                    ' the next match paints over the part past this one. The NoWrap,
                    ' character-trimmed format clips the last match at the cell edge.
                    TextWidth = g.MeasureString(CurrentMatch.Text, DrawFont, MEASURE_MAX, Me.m_TextFormat).Width
                    g.FillRectangle(DrawStyle.BackBrush, r)
                    g.DrawString(CurrentMatch.Text, DrawFont, DrawStyle.ForeBrush, r, Me.m_TextFormat)
                    p.X += TextWidth
                    Width -= TextWidth

                    i += 1
                Loop

            Case CodeTable.DirectionConfig.RightToLeft
                ' Right-to-left drawing goes backwards one character at a time from the right edge
                ' and stops at the first character that would cross the left edge. For example,
                ' with a rectangle from x=10 to x=110 and characters 7 px wide, 14 characters are
                ' drawn (p.X ends at 12) and the 15th, at 5, is dropped.
                i = Matches.Count - 1
                p.X = Config.Rect.Right

                Do While i >= 0 And p.X >= Config.Rect.Left

                    CurrentMatch = Matches(i)
                    If CurrentMatch.Type Is Nothing Then
                        DrawStyle = Style
                    Else
                        DrawStyle = CurrentMatch.Type.Style
                    End If

                    ' Draw the characters of this match from right to left
                    j = CurrentMatch.Text.Count - 1
                    Do While j >= 0 And p.X >= Config.Rect.Left
                        TextWidth = g.MeasureString(CurrentMatch.Text.Chars(j), DrawFont, MEASURE_MAX, Me.m_TextFormat).Width
                        p.X -= TextWidth

                        If p.X >= Config.Rect.Left Then
                            ' The fill is one pixel narrower than the character so adjacent
                            ' backgrounds do not overlap.
                            g.FillRectangle(DrawStyle.BackBrush, p.X, Config.Rect.Top, TextWidth - 1, Config.Rect.Height)
                            g.DrawString(CurrentMatch.Text.Chars(j), DrawFont, DrawStyle.ForeBrush, p.X, Config.Rect.Top, Me.m_TextFormat)
                        End If

                        j -= 1
                    Loop

                    i -= 1
                Loop
        End Select

    End Sub

    ''' <summary>
    ''' Draws a text string.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawText(ByRef g As Graphics, _
                        ByVal Text As String, _
                        ByVal DrawFont As Font, _
                        ByVal Config As CodeTable.TextConfig, _
                        ByVal Style As TextStyle)

        Dim i As Integer
        Dim p As PointF
        Dim r As RectangleF
        Dim Width As Single
        Dim CharWidth As Single

        If Not Config.DrawText Then Exit Sub

        Width = Config.Rect.Width

        Select Case Config.Direction
            Case CodeTable.DirectionConfig.LeftToRight
                With r
                    .X = Config.Rect.Left
                    .Y = Config.Rect.Top
                    .Width = Width
                    .Height = Config.Rect.Height
                End With

                g.DrawString(Text, DrawFont, Style.ForeBrush, r, Me.m_TextFormat)

            Case CodeTable.DirectionConfig.RightToLeft

                ' Initialize the starting x location
                p.X = Config.Rect.Right

                i = Text.Count - 1
                ' Same right-edge-first layout as the keyword version: characters are measured and
                ' placed individually so the tail of the text stays visible when it does not fit.
                Do While i >= 0 And p.X >= Config.Rect.Left

                    ' Calculate the width of the string
                    ' subsection at position I
                    CharWidth = g.MeasureString(Text.Chars(i), DrawFont, MEASURE_MAX, Me.m_TextFormat).Width

                    ' Shift it to the left to draw the current sub-string
                    p.X -= CharWidth

                    If p.X >= Config.Rect.Left Then
                        g.DrawString(Text.Chars(i), DrawFont, Style.ForeBrush, p.X, Config.Rect.Top, Me.m_TextFormat)
                    End If

                    i -= 1
                Loop

        End Select


    End Sub

    ''' <summary>
    ''' Works out where a text goes in a cell: inside the padding, placed by the alignment when it
    ''' fits. Text that does not fit is drawn from the left and clipped, or, with a left ellipsis
    ''' mode, from the right edge so that its tail stays visible.
    ''' </summary>
    Private Function DrawTextConfig(ByRef g As Graphics, _
                                    ByVal Text As String, _
                                    ByVal DrawFont As Font, _
                                    ByVal Align As CodeTable.ColumnAlign, _
                                    ByVal Ellipsis As CodeTable.EllipsisMode, _
                                    ByVal Style As TextStyle, _
                                    ByVal DrawTop As Integer, _
                                    ByVal DrawLeft As Integer, _
                                    ByVal DrawWidth As Integer, _
                                    ByVal DrawHeight As Integer, _
                                    ByVal ColumnPadding As Integer, _
                                    ByVal RowPadding As Integer) As CodeTable.TextConfig

        Dim Config As CodeTable.TextConfig
        Dim Width As Single = DrawWidth - ColumnPadding * 2
        Dim TextWidth As Single = g.MeasureString(Text, DrawFont, MEASURE_MAX, Me.m_TextFormat).Width

        Config.DrawText = Width > 0 And DrawHeight > RowPadding * 2
        Config.Direction = CodeTable.DirectionConfig.LeftToRight
        Config.Rect = New RectangleF(DrawLeft + ColumnPadding, DrawTop + RowPadding, Width, DrawHeight - RowPadding * 2)

        If TextWidth <= Width Then
            Dim Shift As Single = 0
            Select Case Align
                Case CodeTable.ColumnAlign.Right
                    Shift = Width - TextWidth
                Case CodeTable.ColumnAlign.Center
                    Shift = (Width - TextWidth) / 2
            End Select
            Config.Rect.X += Shift
            Config.Rect.Width -= Shift
        ElseIf Ellipsis = CodeTable.EllipsisMode.Left Then
            Config.Direction = CodeTable.DirectionConfig.RightToLeft
        End If

        Return Config
    End Function

    Private Sub DrawImage(ByRef g As Graphics, _
                         ByVal Pic As System.Drawing.Image, _
                         ByVal Align As CodeTable.ColumnAlign, _
                         ByVal DrawTop As Integer, _
                         ByVal DrawLeft As Integer, _
                         ByVal DrawWidth As Integer, _
                         ByVal DrawHeight As Integer)

        Dim x As Integer
        Dim y As Integer
        Dim w As Integer
        Dim h As Integer

        ' Take the padding off of the width and height we have available
        w = DrawWidth - (m_ColumnPadding * 2)

        If w <= 0 Then Exit Sub

        ' An image wider than the padded cell is drawn at native size from the left padding and
        ' clipped to the cell.
        If Pic.Width > w Then
            ' Draw at full scale, clipped
            x = DrawLeft + Me.m_ColumnPadding
        Else
            w = Pic.Width

            Select Case Align
                Case CodeTable.ColumnAlign.Center
                    ' Centring ignores padding. For example, a 20 px image in a 64 px cell at
                    ' x=100 lands at 100 + 22 = 122.
                    x = DrawLeft + (DrawWidth - Pic.Width) / 2

                Case CodeTable.ColumnAlign.Left
                    x = DrawLeft + Me.m_ColumnPadding

                Case CodeTable.ColumnAlign.Right
                    x = DrawLeft + (DrawWidth - Pic.Width) - Me.m_ColumnPadding
            End Select
        End If

        h = DrawHeight - (m_RowPadding * 2)
        ' An image as tall as, or taller than, the padded height is drawn from the top padding and
        ' clipped; a shorter one is centred vertically.
        If Pic.Height >= h Then
            ' Draw at full scale, clipped
            y = DrawTop + Me.m_RowPadding
        Else
            h = Pic.Height
            y = DrawTop + (DrawHeight - Pic.Height) / 2
        End If

        ' Draws at the image's own size; the rectangle only clips, it never scales.
        g.DrawImageUnscaledAndClipped(Pic, _
                                      New Rectangle(x, y, w, h))

    End Sub

    ''' <summary>
    ''' Draws the background and table contents.
    ''' </summary>
    ''' <param name="g">Graphics object to draw upon.</param>
    ''' <remarks></remarks>
    Private Sub DrawTable(ByVal g As System.Drawing.Graphics)
        If g Is Nothing Then Exit Sub

        Dim Index As Integer
        Dim ColumnRight As Integer
        Dim RowY As Integer

        ' First clear the table background
        g.Clear(Me.m_TableBackColor)

        ' Then draw the headers
        If Me.m_HeaderHeight >= 1 Then
            Me.DrawHeaders(g)
        End If

        If Me.m_RowHeight >= 1 Then
            ' Draw each of the rows
            Index = Me.m_RowStart
            RowY = Me.m_HeaderHeight

            ' Rows are drawn only down to the bottom of the clip region, so off-screen rows cost
            ' nothing.
            Do While RowY <= g.ClipBounds.Bottom And Index < Me.m_Rows.Count
                Me.DrawRow(g, Index, RowY)
                RowY += Me.m_RowHeight
                Index += 1
            Loop

            ' Draw the background row lines
            RowY = Me.m_HeaderHeight
            ' The line is drawn after incrementing, so the first grid line sits under the first
            ' row and the last one lands just past the bottom edge.
            Do While RowY <= picTable.ClientRectangle.Bottom
                RowY += Me.m_RowHeight
                g.DrawLine(Me.m_GridRowColor.Pen, _
                            0, _
                            RowY, _
                            Me.picTable.ClientRectangle.Width, _
                            RowY)
            Loop

            ' Draw background column lines
            ColumnRight = -Me.m_ColumnOffsetX
            For Index = 0 To Me.m_Columns.Count - 1
                ColumnRight += Me.m_Columns.Item(Index).Width
                g.DrawLine(Me.m_GridColumnColor.Pen, _
                            ColumnRight, _
                            Me.m_HeaderHeight, _
                            ColumnRight, _
                            Me.picTable.ClientRectangle.Height)
            Next
        End If

        ' Draw BorderStyle
        g.DrawLine(Me.m_HeaderBorderColor.Pen, 0, Me.m_HeaderHeight, _
                    Me.picTable.ClientRectangle.Width, Me.m_HeaderHeight)

        ColumnRight = -Me.m_ColumnOffsetX
        For Index = 0 To Me.m_Columns.Count - 1
            ColumnRight += Me.m_Columns.Item(Index).Width
            ' Draw Border for header
            g.DrawLine(Me.m_HeaderBorderColor.Pen, _
                        ColumnRight, _
                        0, _
                        ColumnRight, _
                        Me.m_HeaderHeight)
        Next

        ' With a border style set, the control's own border already frames the table, so these
        ' edges are drawn only when there is none.
        If Me.BorderStyle = Windows.Forms.BorderStyle.None Then
            ' Draw Top and left border for control
            g.DrawLine(Me.m_HeaderBorderColor.Pen, 0, 0, _
                       Me.picTable.ClientRectangle.Width, 0)
            g.DrawLine(Me.m_HeaderBorderColor.Pen, 0, 0, 0, _
                       Me.picTable.ClientRectangle.Bottom)
        End If
    End Sub

    ''' <summary>
    ''' Draws one row of data to the display.
    ''' </summary>
    ''' <param name="g">The graphics object to draw with.</param>
    ''' <param name="Index">Index of the row.</param>
    ''' <param name="DrawTop">Pixel where this row will start at.</param>
    ''' <remarks></remarks>
    Private Sub DrawRow(ByRef g As Graphics, _
                          ByVal Index As Integer, _
                          ByVal DrawTop As Integer)

        Dim i As Integer
        Dim Col As CodeTable.Column
        Dim Plain As Boolean
        Dim R As CodeTable.Row
        Dim UsedStyle As TextStyle
        Dim ColumnX As Integer

        R = Me.m_Rows.Item(Index)

        ' Paint the background for the row
        If R.Selected = True Then
            UsedStyle = Me.m_SelectionStyle
            g.FillRectangle(Me.m_SelectionStyle.BackBrush, _
                            Me.picTable.ClientRectangle.Left, _
                            DrawTop, _
                            Me.picTable.ClientRectangle.Width, _
                            Me.m_RowHeight)
            Plain = True
        Else
            UsedStyle = R.Style
            g.FillRectangle(R.Style.BackBrush, _
                            Me.picTable.ClientRectangle.Left, _
                            DrawTop, _
                            Me.picTable.ClientRectangle.Width, _
                            Me.m_RowHeight)
            Plain = False
        End If

        ColumnX = -Me.m_ColumnOffsetX

        i = 0
        ' Columns left of the clip region are skipped and the loop stops at the first column past
        ' its right edge.
        Do While ColumnX < g.ClipBounds.Right And i < Me.m_Columns.Count
            Col = Me.m_Columns.Item(i)

            If (ColumnX + Col.Width) > g.ClipBounds.Left Then
                Me.DrawCell(g, _
                            R(i), _
                            Col, _
                            UsedStyle, _
                            Plain, _
                            DrawTop, _
                            ColumnX, _
                            Col.Width, _
                            Me.m_RowHeight)
            End If

            ColumnX += Col.Width
            i += 1
        Loop
        R = Nothing

    End Sub

#End Region

#Region "Sub New() and Dispose() Methods"

    ''' <summary>
    ''' Default sub that emulates the VB6 version of Form_Load()
    ''' </summary>
    ''' <remarks>   
    ''' </remarks>
    Public Sub New()
        ' Call the designer-generated procedure
        InitializeComponent()

        ' Next run any custom code
        Me.Initialize()
    End Sub

#End Region

    Private Sub Initialize()
        ' Set up the default styles
        Me.m_SelectionStyle = New TextStyle(System.Drawing.SystemColors.HighlightText, _
                                            System.Drawing.SystemColors.Highlight)

        Me.m_HeaderStyle = New TextStyle(System.Drawing.SystemColors.ControlText, _
                                         System.Drawing.SystemColors.Control)

        Me.m_HeaderBorderColor = New TextStyleColor(System.Drawing.SystemColors.ControlDark)
        Me.m_GridColumnColor = New TextStyleColor(Drawing.Color.FromArgb(255, 192, 192, 192))
        Me.m_GridRowColor = New TextStyleColor(Drawing.Color.FromArgb(255, 192, 192, 192))
        Me.m_TableBackColor = Drawing.Color.White

        ' Set up common text format
        Me.m_TextFormat = New System.Drawing.StringFormat(System.Drawing.StringFormat.GenericTypographic)

        With Me.m_TextFormat
            .Alignment = StringAlignment.Near 'left,top
            .FormatFlags = StringFormatFlags.FitBlackBox Or _
                            StringFormatFlags.MeasureTrailingSpaces Or _
                            StringFormatFlags.NoWrap
            .Trimming = StringTrimming.Character
        End With

        ' Kept for the life of the control so cell text can be measured when rows change, outside
        ' any Paint event.
        Me.m_Graphics = picTable.CreateGraphics

        Me.m_HeaderPadding = 4
        Me.m_RowPadding = 4
        Me.m_ColumnPadding = 4
        Me.ComputeHeaderHeight()
        Me.ComputeRowHeight()

        Me.m_SelectMode = CodeTable.SelectionMode.Highlight
        ' -1 means no column is being resized.
        Me.m_ResizeColumn = -1

        ' The lists are created before the control exists, so their owners are attached here;
        ' until then they raise no notifications.
        Me.m_Rows.Owner = Me
        Me.m_SelectedRows.Owner = Me
        Me.m_Columns.Owner = Me

        Me.m_Populating = False
        Me.m_Working = 0
    End Sub

    Private Sub ComputeRowHeight()
        Dim i As Integer
        Dim j As Integer

        Me.m_RowHeight = 0

        ' Determine the actual height of the row
        For i = 0 To Me.m_Columns.Count - 1
            j = Me.m_Columns.Item(i).Font.Height
            If j > m_RowHeight Then m_RowHeight = j
        Next

        ' Add on padding
        If Me.m_RowHeight < Me.m_RowMinHeight Then Me.m_RowHeight = Me.m_RowMinHeight
        ' Padding is added after the minimum is applied. For example, font height 13, RowMinHeight
        ' 0 and padding 4 give 21. With no columns the height is just the minimum plus padding.
        Me.m_RowHeight += Me.m_RowPadding * 2

    End Sub

    Private Sub ComputeHeaderHeight()
        ' For example, padding 4 and a 13 px control font give a 21 px header.
        Me.m_HeaderHeight = (Me.m_HeaderPadding * 2) + MyBase.Font.Height
    End Sub

    Private Sub UpdateContentWidth(ByVal R As CodeTable.Row)

        Dim obj As Object
        Dim i As Integer
        Dim Size As Integer
        Dim Col As CodeTable.Column
        Dim TotalWidth As Integer


        For i = 0 To Me.m_Columns.Count - 1
            Col = Me.m_Columns.Item(i)
            ' Row.Item returns an empty string for columns beyond the row's cells, so short rows
            ' measure as blank cells.
            obj = R.Item(i)

            If obj Is Nothing Then
                Size = 0
            ElseIf TypeOf obj Is Drawing.Image Then
                Size = obj.width
            Else
                Size = Me.m_Graphics.MeasureString(obj.ToString, Col.Font, CodeTable.MEASURE_MAX, Me.m_TextFormat).Width
            End If

            ' ContentWidth only ever grows. Clearing or changing rows does not shrink it.
            If Size > Col.ContentWidth Then
                Col.ContentWidth = Size
            End If

            ' Content plus padding on both sides plus one pixel for the grid line. For example, 50
            ' px of text with padding 4 gives 59.
            TotalWidth = Col.ContentWidth + (Me.m_ColumnPadding * 2) + 1
            If Col.Width < TotalWidth And Col.ExpandToContents = True Then
                ' Width assignment through the public property raises NotifyColumnUpdated, unless
                ' populating.
                Col.Width = TotalWidth
            End If

            Col = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Calculate the maximum width of all the columns and where they start horizontally
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CalcColumnMetrics()
        Dim i As Integer
        Dim Size As Integer
        Dim Col As CodeTable.Column
        Dim p As Integer

        Me.m_ColumnDisplayMax = 0
        p = -Me.m_ColumnOffsetX

        For i = 0 To Me.m_Columns.Count - 1
            Col = Me.m_Columns.Item(i)

            Size = Col.Width
            If Size < Col.MinWidth Then Size = Col.MinWidth

            ' SetWidth is used so clamping does not notify the owner, which would call back into
            ' this method.
            Col.SetWidth(Size)
            ' OffsetRight is the last pixel of the column in picture-box coordinates, scroll
            ' offset included. With no scroll and widths 64 and 80, the values are 63 and 143 and
            ' ColumnDisplayMax is 144.
            Col.OffsetRight = p + Size - 1
            Me.m_ColumnDisplayMax += Size

            p += Size
            Col = Nothing
        Next
    End Sub

    Private Sub AlignControls()
        Me.picTable.SuspendLayout()
        Me.hsTable.SuspendLayout()
        Me.vsTable.SuspendLayout()

        With picTable
            .Top = 0
            .Left = 0
            ' The scroll bars are 18 px thick and the picture box takes the remaining area.
            .Height = Me.DisplayRectangle.Height - 18
            .Width = Me.DisplayRectangle.Width - 18
        End With

        With hsTable
            .Top = Me.DisplayRectangle.Bottom - 18
            .Left = 0
            .Height = 18
            .Width = Me.DisplayRectangle.Width - 18
        End With

        With vsTable
            .Top = 0
            .Left = Me.DisplayRectangle.Right - 18
            .Height = Me.DisplayRectangle.Height - 18
            .Width = 18
        End With


        Me.RefreshScrollbars()
        Me.picTable.ResumeLayout()
        Me.hsTable.ResumeLayout()
        Me.vsTable.ResumeLayout()
    End Sub

    Private Sub RefreshTable()
        ' Scroll bars are recalculated on every refresh so they track the current row count and
        ' column widths.
        Me.AlignControls()

        ' Repainting is skipped while hidden; the next Paint draws from the current state.
        If Visible Then
            picTable.Refresh()
        End If

    End Sub

#Region "CodeTable Events"

    Private Sub CodeTable_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Me.RefreshTable()
    End Sub

    Private Sub picTable_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseClick
        Dim R As Integer
        Dim C As Integer

        R = Me.GetRow(e.Y)
        C = Me.GetColumn(e.X, e.Y)

        If Not R = -1 And Not C = -1 Then
            RaiseEvent RowClicked(e, R, C)
        End If

    End Sub

    Private Sub picTable_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseDoubleClick
        Dim R As Integer
        Dim C As Integer

        R = Me.GetRow(e.Y)
        C = Me.GetColumn(e.X, e.Y)

        If Not R = -1 And Not C = -1 Then
            RaiseEvent RowDoubleClicked(e, R, C)
        End If

    End Sub

    Private Sub picTable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseDown
        Me.m_ResizeColumn = Me.GetResizeColumn(e.X, e.Y)
        Dim RowIndex As Integer = GetRow(e.Y)

        If RowIndex >= 0 And RowIndex < Me.m_Rows.Count Then
            Me.ProcessRowSelect(Me.m_Rows.Item(RowIndex), True)
        End If
    End Sub

    Private Sub picTable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseMove

        If Me.m_ResizeColumn = -1 Then
            If Me.GetResizeColumn(e.X, e.Y) = -1 Then
                picTable.Cursor = Cursors.Arrow
            Else
                picTable.Cursor = Cursors.SizeWE
            End If
        Else
            ' Change the width of the column
            picTable.Cursor = Cursors.SizeWE

            Dim Size As Integer
            Dim Col As CodeTable.Column = Me.m_Columns.Item(Me.m_ResizeColumn)

            ' Calculate the size of the column
            Size = Col.Width + (e.X - Col.OffsetRight)
            ' A width equal to or below MinWidth is ignored rather than clamped, so the column
            ' stays at its last accepted width.
            If Size > Col.MinWidth Then
                ' Set the width
                Col.SetWidth(Size)
                Me.CalcColumnMetrics()
                Me.RefreshTable()
            End If
            Col = Nothing
        End If

    End Sub

    Private Sub picTable_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseUp
        Me.m_ResizeColumn = -1
    End Sub

    Private Sub picTable_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picTable.Paint
        Me.DrawTable(e.Graphics)
    End Sub

#End Region

#Region "Configure Methods"

    Private Function IsRowVisible(ByVal Row As Integer) As Boolean
        Return (Row >= Me.m_RowStart And Row <= (Me.m_RowStart + Me.m_RowsDisplayed - 1))
    End Function

    Public Sub EnsureRowVisible(ByVal Row As Integer)
        If Not Me.IsRowVisible(Row) Then
            If Me.m_RowsDisplayed >= Me.m_Rows.Count Then
                Me.m_RowStart = 0
            ElseIf Row < Me.m_RowStart Then
                Me.m_RowStart = Row
            Else
                ' Row becomes the last one on the page.
                Me.m_RowStart = Row - Me.m_RowsDisplayed + 1
            End If
            If Me.m_Populating Then Exit Sub
            Me.RefreshTable()
        End If

    End Sub

    Private Sub ComputeBoundries()
        ' Calculate how many rows are displayed
        If Me.m_RowHeight > 0 Then
            ' Whole row bands that fit in the picture box, minus one for the header band. For
            ' example, a client height of 230 with RowHeight 21 gives Int(10.95) - 1 = 9 rows.
            Me.m_RowsDisplayed = Int(Me.picTable.ClientSize.Height / Me.m_RowHeight) - 1
        End If

        ' Keep RowStart within 0 .. Count - RowsDisplayed so the last page is never partly empty.
        ' With 100 rows and 9 displayed, RowStart is clamped to at most 91.
        If Me.m_RowsDisplayed >= Me.m_Rows.Count Then
            ' All rows are currently displayed
            Me.m_RowStart = 0
        ElseIf Me.m_RowStart + Me.m_RowsDisplayed > Me.m_Rows.Count Then
            Me.m_RowStart = Me.m_Rows.Count - Me.m_RowsDisplayed
        ElseIf Me.m_RowStart < 0 Then
            Me.m_RowStart = 0
        End If

        ' Horizontal offset is limited to TotalWidth - ClientWidth. With columns totalling 600 px
        ' in a 400 px view, the offset ranges from 0 to 200.
        If Me.m_ColumnDisplayMax < Me.picTable.ClientRectangle.Width Then
            ' All columns are currently displayed.
            ' None have to be scrolled off to the left.
            Me.m_ColumnOffsetX = 0
        ElseIf Me.m_ColumnOffsetX >= Me.m_ColumnDisplayMax - Me.picTable.ClientRectangle.Width Then
            Me.m_ColumnOffsetX = Me.m_ColumnDisplayMax - Me.picTable.ClientRectangle.Width
        ElseIf Me.m_ColumnOffsetX < 0 Then
            Me.m_ColumnOffsetX = 0
        End If

    End Sub

    Private Sub RefreshScrollbars()
        Me.ComputeBoundries()

        With Me.vsTable
            .SuspendLayout()
            ' RowsDisplayed is negative when fewer than two row heights fit in the picture box;
            ' the bar is then disabled instead of being given a negative LargeChange.
            If Me.m_RowsDisplayed >= 0 Then
                ' A thumb one page long means the highest value the bar can reach is Maximum -
                ' LargeChange + 1. With 100 rows and 9 displayed that is 99 - 9 + 1 = 91, the same
                ' limit ComputeBoundries applies.
                .LargeChange = Me.m_RowsDisplayed
                .Maximum = Me.m_Rows.Count - 1
                .Minimum = 0
                .Enabled = (Me.m_Rows.Count > Me.m_RowsDisplayed)

                ' Value must lie between Minimum and Maximum or the scroll bar throws, so it is
                ' set only after Maximum and only when in range.
                If Me.m_RowStart <= Me.m_Rows.Count - 1 And Me.m_RowStart >= 0 Then
                    .Value = Me.m_RowStart
                End If

            Else
                .Enabled = False
            End If
            .ResumeLayout()
        End With


        With Me.hsTable
            .SuspendLayout()

            ' As with the vertical bar, the reachable value is TotalWidth - ClientWidth. For
            ' example, 600 - 400 = 200, matching the clamp in ComputeBoundries.
            .LargeChange = Me.picTable.ClientRectangle.Width
            .Minimum = 0
            .Maximum = Me.m_ColumnDisplayMax - 1
            .Enabled = (Me.m_ColumnDisplayMax > Me.picTable.ClientRectangle.Width)

            If Me.m_ColumnOffsetX <= .Maximum And Me.m_ColumnOffsetX >= 0 Then
                .Value = Me.m_ColumnOffsetX
            End If

            .ResumeLayout()
        End With

    End Sub

    Private Sub vsTable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsTable.ValueChanged
        ' Setting Value inside RefreshScrollbars raises ValueChanged again. The counter makes the
        ' nested call a no-op, so RowStart is not overwritten while a refresh is running.
        If Me.m_Working = 0 Then
            Me.m_Working += 1
            Me.m_RowStart = vsTable.Value
            Me.RefreshTable()
            Me.m_Working -= 1
        End If
    End Sub

    Private Sub hsTable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsTable.ValueChanged
        If Me.m_Working = 0 Then
            Me.m_Working += 1
            Me.m_ColumnOffsetX = Me.hsTable.Value
            ' OffsetRight includes the scroll offset, so column edges must be recomputed before
            ' hit-testing or drawing at the new position.
            Me.CalcColumnMetrics()
            Me.RefreshTable()
            Me.m_Working -= 1
        End If
    End Sub

#End Region

    Public Overloads Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Drawing.Font)
            ' The header uses the control font, so its height is recomputed. Column fonts are left
            ' unchanged.
            MyBase.Font = value
            Me.ComputeHeaderHeight()
            Me.RefreshTable()
        End Set
    End Property

#Region "Internal Configuration Methods"

    ''' <summary>
    ''' Indicates that the mouse pointer is over a position that is part
    ''' of a column.
    ''' </summary>
    ''' <param name="X">X position of cursor.</param>
    ''' <param name="Y">Y position of cursor.</param>
    ''' <returns>If over the column, then returns the column index.
    ''' If not over the column, then returns -1</returns>
    ''' <remarks></remarks>
    Private Function GetResizeColumn(ByVal X As Integer, ByVal Y As Integer) As Integer
        Dim MaxDistance As Integer = 5
        Dim Index As Integer

        Dim HitResize As Boolean = False

        Dim Res As Integer = -1

        ' Resizing is only started from the header band.
        If Y < Me.m_HeaderHeight Then
            ' The scan runs from the last column back, so when two borders lie within 5 px of each
            ' other the rightmost one wins. The hit zone is 11 px wide, centred on OffsetRight.
            Index = Me.m_Columns.Count - 1
            Do While Index >= 0 And HitResize = False
                With Me.m_Columns.Item(Index)
                    ' Determine if the X position is close enough to the shared border
                    ' Between this column and the column to the right.
                    If .Resizable = True Then
                        If Math.Abs(.OffsetRight - X) <= MaxDistance Then
                            HitResize = True
                            Res = Index
                        End If
                    End If
                End With
                Index -= 1
            Loop
        End If

        Return Res
    End Function

    ''' <summary>
    ''' The first RowHeight pixels are treated as the header, so the row arithmetic assumes the
    ''' header is as tall as one row. For example, RowHeight 21, RowStart 10 and Y 50 give 10 +
    ''' Int(2.38) - 1 = 11. The result can be past the last row; callers check it against
    ''' Rows.Count.
    ''' </summary>
    Private Function GetRow(ByVal PixelY As Integer) As Integer
        Dim Res As Integer

        If PixelY < Me.m_RowHeight Then
            Res = -1
        Else
            Res = Me.m_RowStart + Int(PixelY / Me.m_RowHeight) - 1
        End If

        Return Res
    End Function

    ''' <summary>
    ''' Returns the column above a particular cell (identified by X and Y coordinate)
    ''' </summary>
    ''' <param name="X">X coordinate of cell</param>
    ''' <param name="Y">Y coordinate of cell</param>
    ''' <returns>If the cell exists, returns the column of the cell.  Otherwise returns -1</returns>
    ''' <remarks></remarks>
    Private Function GetColumn(ByVal X As Integer, ByVal Y As Integer) As Integer
        Dim Index As Integer
        Dim Found As Boolean = False
        Dim Res As Integer = -1

        ' A Y in the header band yields no column.
        If Y < Me.m_RowHeight Then Return -1

        Index = 0
        Do While Found = False And Index < Me.m_Columns.Count
            ' Select this cell
            With Me.m_Columns.Item(Index)
                ' Each range covers Width + 1 pixels, so the left column's last pixel is also in
                ' its neighbour's range. The left-to-right scan gives that pixel to the left
                ' column. For example, widths 64 and 80 give ranges -1..63 and 63..143, and x=63
                ' resolves to column 0.
                If X >= .OffsetRight - .Width And X <= .OffsetRight Then
                    Found = True
                    Res = Index
                End If
            End With
            Index += 1
        Loop

        Return Res
    End Function

    Private Sub SelectSingleRow(ByRef R As CodeTable.Row)
        Dim i As Integer

        ' Single Select
        For i = 0 To Me.m_Rows.Count - 1
            Me.m_Rows.Item(i).SetSelected(False)
        Next
        Me.m_SelectedRows.Clear()

        R.SetSelected(True)
        Me.m_SelectedRows.Add(R)
    End Sub

    Private Sub ClearAllSelected()
        Dim i As Integer

        For i = 0 To Me.m_Rows.Count - 1
            Me.m_Rows.Item(i).SetSelected(False)
        Next

        Me.m_SelectedRows.Clear()
    End Sub

#End Region


#Region "External Configuration Methods"

    ''' <summary>
    ''' Indicates the maximum number of rows that are allowed to
    ''' be selected.
    ''' </summary>
    Public Property SelectMax() As Integer
        Get
            Return Me.m_SelectMax
        End Get
        Set(ByVal value As Integer)
            ' With the default of 0, Toggle mode keeps no row selected. A value of 1 makes Toggle
            ' behave like Highlight.
            Me.m_SelectMax = value
            Me.ClearAllSelected()
            Me.RefreshTable()
        End Set
    End Property

    ''' <summary>
    ''' Indicates color that is used when drawing the gridlines between columns
    ''' </summary>
    Public Property GridColumnColor() As System.Drawing.Color
        Get
            Return Me.m_GridColumnColor.Color
        End Get
        Set(ByVal value As Drawing.Color)
            Me.m_GridColumnColor.Color = value
            Me.RefreshTable()
        End Set
    End Property

    ''' <summary>
    ''' Indicates color that is used when drawing the gridlines between rows
    ''' </summary>
    Public Property GridRowColor() As System.Drawing.Color
        Get
            Return Me.m_GridRowColor.Color
        End Get
        Set(ByVal value As Drawing.Color)
            Me.m_GridRowColor.Color = value
            Me.RefreshTable()
        End Set
    End Property

    Public Property HeaderForeColor() As System.Drawing.Color
        Get
            Return Me.m_HeaderStyle.ForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            Me.m_HeaderStyle.ForeColor = value
            Me.RefreshTable()
        End Set
    End Property

    Public Property HeaderBackColor() As System.Drawing.Color
        Get
            Return Me.m_HeaderStyle.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            Me.m_HeaderStyle.BackColor = value
            Me.RefreshTable()
        End Set
    End Property

    Public Property HeaderBorderColor() As System.Drawing.Color
        Get
            Return Me.m_HeaderBorderColor.Color
        End Get
        Set(ByVal value As Drawing.Color)
            Me.m_HeaderBorderColor.Color = value
            Me.RefreshTable()
        End Set
    End Property

    Public Property ColumnPadding() As Short
        Get
            Return Me.m_ColumnPadding
        End Get
        Set(ByVal value As Short)
            Me.m_ColumnPadding = value
            Me.ComputeHeaderHeight()
            Me.ComputeRowHeight()
            Me.RefreshTable()
        End Set
    End Property

    Public Property RowPadding() As Short
        Get
            Return Me.m_RowPadding
        End Get
        Set(ByVal value As Short)
            Me.m_RowPadding = value
            Me.ComputeRowHeight()
            Me.RefreshTable()
        End Set
    End Property

    Public Property HeaderPadding() As Short
        Get
            Return m_HeaderPadding
        End Get
        Set(ByVal value As Short)
            Me.m_HeaderPadding = value
            Me.ComputeHeaderHeight()
            Me.RefreshTable()
        End Set
    End Property

    ''' <summary>
    ''' Indicates the background color used when drawing the table
    ''' </summary>
    Public Property TableBackColor() As System.Drawing.Color
        Get
            Return Me.m_TableBackColor
        End Get
        Set(ByVal value As Drawing.Color)
            Me.m_TableBackColor = value
            Me.RefreshTable()
        End Set
    End Property

    ''' <summary>
    ''' Indicates the minimum height of a row.  If font size exceeds this
    ''' value, the font height is used.  Padding is added in either case.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property RowMinHeight() As Short
        Get
            Return Me.m_RowMinHeight
        End Get
        Set(ByVal value As Short)
            Me.m_RowMinHeight = value
            Me.ComputeRowHeight()
            Me.RefreshTable()
        End Set
    End Property


    ''' <summary>
    ''' Indicates the style used to highlight a row if it is selected
    ''' </summary>
    Public Property Mode() As CodeTable.SelectionMode
        Get
            Return Me.m_SelectMode
        End Get
        Set(ByVal value As CodeTable.SelectionMode)
            Me.m_SelectMode = value
            Me.ClearAllSelected()
        End Set
    End Property

    Public Sub BeginPopulate()
        Me.m_Populating = True
    End Sub

    Public Sub EndPopulate()
        Me.m_Populating = False
        ' Row height is not recomputed here, so a column font change made while populating takes
        ' effect at the next column notification or padding change.
        Me.CalcColumnMetrics()
        Me.RefreshTable()
    End Sub

#End Region

End Class
