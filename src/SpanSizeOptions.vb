Option Strict On
Option Explicit On

''' <summary>
''' How a row height or column width is measured.
''' </summary>
Public Enum MeasureScale
    ''' <summary>A fixed number of pixels.</summary>
    Fixed
    ''' <summary>A percentage of the table's inside size.</summary>
    Percent
    ''' <summary>The minimum size, plus a share of the space left over.</summary>
    AutoSize
End Enum

Public Enum AlignHorizontal
    Left
    Center
    Right
    Stretch
End Enum

Public Enum AlignVertical
    Top
    Middle
    Bottom
    Stretch
End Enum

''' <summary>
''' The sizing options of one row or column of a <c>TorrolinLayoutTable</c>.
''' </summary>
Public Class SpanSizeOptions

    ''' <summary>
    ''' The smallest size in pixels.
    ''' </summary>
    Public MinSize As Short

    ''' <summary>
    ''' How the size is measured.
    ''' </summary>
    Public MeasureBy As MeasureScale = MeasureScale.AutoSize

    ''' <summary>
    ''' Pixels for <c>Fixed</c>, percent for <c>Percent</c>; not used by <c>AutoSize</c>.
    ''' </summary>
    Public MeasureUnits As Short

    ''' <summary>
    ''' Whether the user can drag the gap after it.
    ''' </summary>
    Public Resizable As Boolean = True

End Class
