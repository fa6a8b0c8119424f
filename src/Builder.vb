''' <summary>
''' The builder's own logic: the grammar's parameters, sets, symbols and rules, the tables built
''' from them, and the log of each step.
''' </summary>
Public Module Builder

    ''' <summary>
    ''' A parameter of the grammar, such as "Start Symbol".
    ''' </summary>
    Public Class Parameter
        Public Name As String
        Public Value As String
    End Class

    Public Parameters As New List(Of Parameter)

End Module
