''' <summary>
''' A pair of text colours with the brushes that draw them.
''' </summary>
Public Class TextStyle

    Private m_ForeColor As Color
    Private m_BackColor As Color
    Private m_ForeBrush As SolidBrush
    Private m_BackBrush As SolidBrush

    Public Sub New(ByVal ForeColor As Color, ByVal BackColor As Color)
        Me.ForeColor = ForeColor
        Me.BackColor = BackColor
    End Sub

    Public Property ForeColor() As Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal Value As Color)
            m_ForeColor = Value
            m_ForeBrush = New SolidBrush(Value)
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal Value As Color)
            m_BackColor = Value
            m_BackBrush = New SolidBrush(Value)
        End Set
    End Property

    ''' <summary>
    ''' A brush of the current fore colour.
    ''' </summary>
    Public ReadOnly Property ForeBrush() As Brush
        Get
            Return m_ForeBrush
        End Get
    End Property

    ''' <summary>
    ''' A brush of the current back colour.
    ''' </summary>
    Public ReadOnly Property BackBrush() As Brush
        Get
            Return m_BackBrush
        End Get
    End Property

End Class

''' <summary>
''' A single colour with the pen that draws it.
''' </summary>
Public Class TextStyleColor

    Private m_Color As Color
    Private m_Pen As Pen

    Public Sub New(ByVal Color As Color)
        Me.Color = Color
    End Sub

    Public Property Color() As Color
        Get
            Return m_Color
        End Get
        Set(ByVal Value As Color)
            m_Color = Value
            m_Pen = New Pen(Value)
        End Set
    End Property

    ''' <summary>
    ''' A pen of the current colour.
    ''' </summary>
    Public ReadOnly Property Pen() As Pen
        Get
            Return m_Pen
        End Get
    End Property

End Class
