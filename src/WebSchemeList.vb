' Holds WebScheme objects in an ArrayList, with a typed indexer and Add so callers get WebScheme
' values without casting.
Option Compare Text

Public Class WebSchemeList : Inherits ArrayList
    Default Public Overloads Property Item(ByVal Index As Integer) As WebScheme
        Get
            ' The cast fails if the element at Index is not a WebScheme.
            Return CType(MyBase.Item(Index), WebScheme)
        End Get
        Set(ByVal Value As WebScheme)
            MyBase.Item(Index) = Value
        End Set
    End Property
    Public Overloads Function Add(ByVal Item As WebScheme) As Integer
        Return MyBase.Add([Item])
    End Function
End Class
