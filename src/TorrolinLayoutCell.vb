Option Strict On
Option Explicit On

Imports System.ComponentModel

''' <summary>
''' A cell of a <c>TorrolinLayoutTable</c>: a panel that sits on a row and column of the table,
''' may span several of each, and places its own controls by <c>AlignH</c> and <c>AlignV</c>.
''' </summary>
Public Class TorrolinLayoutCell
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' The border drawn around the cell.
    ''' </summary>
    Public Enum CellBorderStyle
        ''' <summary>
        ''' The default, for which OnPaint adds nothing to what the panel itself draws.
        ''' </summary>
        None
        ''' <summary>An etched line along the top edge.</summary>
        EtchedTop
    End Enum

    ''' <summary>
    ''' Both start at 0 until set.
    ''' </summary>
    Private m_Row As Short
    Private m_Column As Short
    ''' <summary>
    ''' Spans start at 1, and their setters never let them drop below it, so a cell always covers at
    ''' least one row and one column.
    ''' </summary>
    Private m_RowSpan As Short = 1
    Private m_ColumnSpan As Short = 1
    ''' <summary>
    ''' Stretch on both axes by default, so a new cell's controls fill the whole area inside its
    ''' padding.
    ''' </summary>
    Private m_AlignH As AlignHorizontal = AlignHorizontal.Stretch
    Private m_AlignV As AlignVertical = AlignVertical.Stretch
    Private m_BorderStyle As CellBorderStyle = CellBorderStyle.None
    Private m_EtchLightColor As Color = SystemColors.ControlLightLight
    Private m_EtchShadowColor As Color = SystemColors.ControlDark
    ''' <summary>
    ''' Each cell holds its own options for its row and its column. The Height and Width properties
    ''' below read and write these two objects.
    ''' </summary>
    Private m_RowOptions As New SpanSizeOptions
    Private m_ColumnOptions As New SpanSizeOptions

    Public Sub New()
        MyBase.New()
        ' ResizeRedraw repaints the whole cell on every resize. Without it, the etched line, which
        ' runs the full width, could be left drawn at an old width.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

#Region " Place in the table "

    ''' <summary>
    ''' Like the other placement and sizing setters, this stores the value and then asks the parent
    ''' table to lay out again.
    ''' </summary>
    <Description("The row the cell starts on.")> _
    Public Property Row() As Short
        Get
            Return m_Row
        End Get
        Set(ByVal Value As Short)
            m_Row = Value
            Changed()
        End Set
    End Property

    <Description("The column the cell starts on.")> _
    Public Property Column() As Short
        Get
            Return m_Column
        End Get
        Set(ByVal Value As Short)
            m_Column = Value
            Changed()
        End Set
    End Property

    <Description("The number of rows the cell covers.")> _
    Public Property RowSpan() As Short
        Get
            Return m_RowSpan
        End Get
        Set(ByVal Value As Short)
            ' A span of 0 or less becomes 1; setting -2, for example, stores 1. The CShort keeps
            ' both arguments Short, so under Option Strict the result fits the field without a
            ' narrowing cast.
            m_RowSpan = Math.Max(Value, CShort(1))
            Changed()
        End Set
    End Property

    <Description("The number of columns the cell covers.")> _
    Public Property ColumnSpan() As Short
        Get
            Return m_ColumnSpan
        End Get
        Set(ByVal Value As Short)
            m_ColumnSpan = Math.Max(Value, CShort(1))
            Changed()
        End Set
    End Property

#End Region

#Region " Appearance "

    <Description("How the cell's controls are placed across it.")> _
    Public Property AlignH() As AlignHorizontal
        Get
            Return m_AlignH
        End Get
        Set(ByVal Value As AlignHorizontal)
            m_AlignH = Value
            ' Only this cell's controls are placed again, at once. Unlike the placement setters,
            ' this does not call Changed.
            AlignControls()
        End Set
    End Property

    <Description("How the cell's controls are placed down it.")> _
    Public Property AlignV() As AlignVertical
        Get
            Return m_AlignV
        End Get
        Set(ByVal Value As AlignVertical)
            m_AlignV = Value
            AlignControls()
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the panel's own BorderStyle. Code that holds the cell as a Panel or Control
    ''' still reaches the base property, while this one only chooses what OnPaint draws and asks for
    ''' a repaint.
    ''' </summary>
    <Description("The border drawn around the cell.")> _
    Public Shadows Property BorderStyle() As CellBorderStyle
        Get
            Return m_BorderStyle
        End Get
        Set(ByVal Value As CellBorderStyle)
            m_BorderStyle = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The colour of the lower of the two etched lines.
    ''' </summary>
    <Description("The highlight colour of the etched border.")> _
    Public Property EtchLightColor() As Color
        Get
            Return m_EtchLightColor
        End Get
        Set(ByVal Value As Color)
            m_EtchLightColor = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The colour of the top etched line.
    ''' </summary>
    <Description("The shadow colour of the etched border.")> _
    Public Property EtchShadowColor() As Color
        Get
            Return m_EtchShadowColor
        End Get
        Set(ByVal Value As Color)
            m_EtchShadowColor = Value
            Invalidate()
        End Set
    End Property

#End Region

#Region " Row and column options "

    ''' <summary>
    ''' The Height properties set the row options and the Width properties set the column options.
    ''' Each setter calls Changed, since these are the values the cell gives its row or column.
    ''' </summary>
    Public Property HeightMin() As Short
        Get
            Return m_RowOptions.MinSize
        End Get
        Set(ByVal Value As Short)
            m_RowOptions.MinSize = Value
            Changed()
        End Set
    End Property

    Public Property HeightResizable() As Boolean
        Get
            Return m_RowOptions.Resizable
        End Get
        Set(ByVal Value As Boolean)
            m_RowOptions.Resizable = Value
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' Under the default AutoSize scale, HeightUnits has no effect. Fixed reads the units as pixels
    ''' and Percent reads them as a percentage.
    ''' </summary>
    Public Property HeightScale() As MeasureScale
        Get
            Return m_RowOptions.MeasureBy
        End Get
        Set(ByVal Value As MeasureScale)
            m_RowOptions.MeasureBy = Value
            Changed()
        End Set
    End Property

    Public Property HeightUnits() As Short
        Get
            Return m_RowOptions.MeasureUnits
        End Get
        Set(ByVal Value As Short)
            m_RowOptions.MeasureUnits = Value
            Changed()
        End Set
    End Property

    Public Property WidthMin() As Short
        Get
            Return m_ColumnOptions.MinSize
        End Get
        Set(ByVal Value As Short)
            m_ColumnOptions.MinSize = Value
            Changed()
        End Set
    End Property

    Public Property WidthResizable() As Boolean
        Get
            Return m_ColumnOptions.Resizable
        End Get
        Set(ByVal Value As Boolean)
            m_ColumnOptions.Resizable = Value
            Changed()
        End Set
    End Property

    Public Property WidthScale() As MeasureScale
        Get
            Return m_ColumnOptions.MeasureBy
        End Get
        Set(ByVal Value As MeasureScale)
            m_ColumnOptions.MeasureBy = Value
            Changed()
        End Set
    End Property

    Public Property WidthUnits() As Short
        Get
            Return m_ColumnOptions.MeasureUnits
        End Get
        Set(ByVal Value As Short)
            m_ColumnOptions.MeasureUnits = Value
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' The options the cell gives its row.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property RowOptions() As SpanSizeOptions
        Get
            ' Returns the cell's own object, not a copy. Setting its fields directly skips
            ' Changed, so the table is not asked to lay out again.
            Return m_RowOptions
        End Get
    End Property

    ''' <summary>
    ''' The options the cell gives its column.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property ColumnOptions() As SpanSizeOptions
        Get
            Return m_ColumnOptions
        End Get
    End Property

#End Region

#Region " Layout "

    ''' <summary>
    ''' The height the cell needs: its <c>HeightMin</c>, or its tallest control and its padding.
    ''' A control stretched down the cell needs only its own minimum height.
    ''' </summary>
    Public Function GetMinHeight() As Integer
        ' Each control is measured on its own, with no stacking, so the tallest one decides.
        Dim Result As Integer = 0
        For Each Ctrl As Control In Controls
            ' Under Stretch the control will be sized to the cell, so only its MinimumSize counts.
            ' An unset MinimumSize is 0 and adds nothing.
            If m_AlignV = AlignVertical.Stretch Then
                Result = Math.Max(Result, Ctrl.MinimumSize.Height)
            Else
                Result = Math.Max(Result, Ctrl.Height)
            End If
        Next
        ' Example: controls 20 and 35 high, AlignV Middle, padding 3 at the top and 3 at the
        ' bottom give 35 + 6 = 41, and a HeightMin of 50 raises that to 50. With no controls the
        ' result is the larger of HeightMin and the padding.
        Return Math.Max(CInt(HeightMin), Result + Padding.Vertical)
    End Function

    ''' <summary>
    ''' The width the cell needs: its <c>WidthMin</c>, or its widest control and its padding.
    ''' A control stretched across the cell needs only its own minimum width.
    ''' </summary>
    Public Function GetMinWidth() As Integer
        ' Same rule as GetMinHeight, across the width. Controls 80 and 120 wide, AlignH Left and
        ' padding 5 on each side give 130, unless WidthMin is larger.
        Dim Result As Integer = 0
        For Each Ctrl As Control In Controls
            If m_AlignH = AlignHorizontal.Stretch Then
                Result = Math.Max(Result, Ctrl.MinimumSize.Width)
            Else
                Result = Math.Max(Result, Ctrl.Width)
            End If
        Next
        Return Math.Max(CInt(WidthMin), Result + Padding.Horizontal)
    End Function

    ''' <summary>
    ''' Places each control inside the padding by <c>AlignH</c> and <c>AlignV</c>.
    ''' </summary>
    Public Sub AlignControls()
        ' DisplayRectangle is the client area with the padding taken off, so every case below
        ' lines up with the padded edges.
        Dim Area As Rectangle = DisplayRectangle
        For Each Ctrl As Control In Controls
            ' Every branch sets X and Y, so only the current width and height carry over, and each
            ' only on an axis that is not Stretch.
            Dim X As Integer = Ctrl.Left
            Dim Y As Integer = Ctrl.Top
            Dim W As Integer = Ctrl.Width
            Dim H As Integer = Ctrl.Height
            Select Case m_AlignH
                Case AlignHorizontal.Left
                    X = Area.Left
                Case AlignHorizontal.Center
                    ' Example: an area starting at 4 and 100 wide, with a control 30 wide, gives X
                    ' = 4 + 35 = 39. A control wider than the area gets an X left of the area and
                    ' overhangs both sides evenly.
                    X = Area.Left + (Area.Width - W) \ 2
                Case AlignHorizontal.Right
                    ' Area.Right is Left plus Width, so the control's right edge sits on the
                    ' padding line.
                    X = Area.Right - W
                Case AlignHorizontal.Stretch
                    X = Area.Left
                    W = Area.Width
            End Select
            Select Case m_AlignV
                Case AlignVertical.Top
                    Y = Area.Top
                Case AlignVertical.Middle
                    Y = Area.Top + (Area.Height - H) \ 2
                Case AlignVertical.Bottom
                    Y = Area.Bottom - H
                Case AlignVertical.Stretch
                    Y = Area.Top
                    H = Area.Height
            End Select
            ' Each control is placed against the same area with no regard to the others, so
            ' several controls in one cell can overlap.
            Ctrl.SetBounds(X, Y, W, H)
        Next
    End Sub

    ''' <summary>
    ''' Tells the table that holds the cell to lay out again.
    ''' </summary>
    Private Sub Changed()
        ' Only a direct parent that is a table is told. A cell with no such parent keeps its new
        ' values without notifying anything.
        Dim Table As TorrolinLayoutTable = TryCast(Parent, TorrolinLayoutTable)
        If Table IsNot Nothing Then Table.NotifyCellChanged()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The base panel paints first, so the line is drawn over its background.
        If m_BorderStyle = CellBorderStyle.EtchedTop Then
            Using ShadowPen As New Pen(m_EtchShadowColor), LightPen As New Pen(m_EtchLightColor)
                ' The shadow goes on the top pixel row and the highlight just below it, both
                ' running from 0 to Width - 1, the last pixel column. The Using block frees both
                ' pens after each paint.
                e.Graphics.DrawLine(ShadowPen, 0, 0, Width - 1, 0)
                e.Graphics.DrawLine(LightPen, 0, 1, Width - 1, 1)
            End Using
        End If
    End Sub

#End Region

End Class
