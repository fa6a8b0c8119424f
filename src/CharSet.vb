''' <summary>
''' A set of character codes, held as sorted, separate ranges.
''' </summary>
Public Class CharSet

    ''' <summary>The ranges, each from its first to its last code.</summary>
    Public ReadOnly Ranges As New List(Of KeyValuePair(Of Integer, Integer))

    Public Sub New()
    End Sub

    Public Sub New(ByVal First As Integer, ByVal Last As Integer)
        Ranges.Add(New KeyValuePair(Of Integer, Integer)(First, Last))
    End Sub

    ''' <summary>
    ''' The set of the characters of a text.
    ''' </summary>
    Public Shared Function FromText(ByVal Text As String) As CharSet
        Dim Result As New CharSet()
        For Each C As Char In Text
            Result = Result.Union(New CharSet(AscW(C), AscW(C)))
        Next
        Return Result
    End Function

    Public Function Contains(ByVal Code As Integer) As Boolean
        Return Ranges.Any(Function(R) Code >= R.Key And Code <= R.Value)
    End Function

    ''' <summary>
    ''' Builds a set from a test on each code between the lowest and highest code of two sets.
    ''' </summary>
    Private Shared Function Combine(ByVal A As CharSet, ByVal B As CharSet, ByVal Keep As Func(Of Boolean, Boolean, Boolean)) As CharSet
        ' Each range edge of either set starts a stretch of codes that are in or out alike.
        Dim Edges As New SortedSet(Of Integer)
        For Each R In A.Ranges.Concat(B.Ranges)
            Edges.Add(R.Key)
            Edges.Add(R.Value + 1)
        Next
        Dim Result As New CharSet()
        Dim Points As List(Of Integer) = Edges.ToList()
        For Index As Integer = 0 To Points.Count - 2
            If Keep(A.Contains(Points(Index)), B.Contains(Points(Index))) Then
                Dim Last As Integer = Points(Index + 1) - 1
                If Result.Ranges.Count > 0 AndAlso Result.Ranges(Result.Ranges.Count - 1).Value + 1 = Points(Index) Then
                    Dim First As Integer = Result.Ranges(Result.Ranges.Count - 1).Key
                    Result.Ranges(Result.Ranges.Count - 1) = New KeyValuePair(Of Integer, Integer)(First, Last)
                Else
                    Result.Ranges.Add(New KeyValuePair(Of Integer, Integer)(Points(Index), Last))
                End If
            End If
        Next
        Return Result
    End Function

    Public Function Union(ByVal Other As CharSet) As CharSet
        Return Combine(Me, Other, Function(InA, InB) InA Or InB)
    End Function

    Public Function Difference(ByVal Other As CharSet) As CharSet
        Return Combine(Me, Other, Function(InA, InB) InA And Not InB)
    End Function

    Public Overrides Function Equals(ByVal Other As Object) As Boolean
        Dim Item As CharSet = TryCast(Other, CharSet)
        Return Item IsNot Nothing AndAlso Ranges.SequenceEqual(Item.Ranges)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return Ranges.Aggregate(17, Function(H, R) H * 31 + R.Key * 7 + R.Value)
    End Function

    ''' <summary>
    ''' The characters, each run of three or more as a range; codes that do not print as {#N}.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim Show As Func(Of Integer, String) = Function(Code) If(Code > 32 And Code < 127, ChrW(Code).ToString(), "{#" & Code & "}")
        Dim Text As New System.Text.StringBuilder
        For Each R In Ranges
            If R.Value - R.Key >= 2 Then
                Text.Append(Show(R.Key) & ".." & Show(R.Value) & " ")
            Else
                For Code As Integer = R.Key To R.Value
                    Text.Append(Show(Code) & " ")
                Next
            End If
        Next
        Return Text.ToString().TrimEnd()
    End Function

End Class
