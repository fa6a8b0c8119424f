''' <summary>
''' The words that a <c>CodeTable</c> column draws in their own style, each held under its text.
''' </summary>
Public Class KeywordSet
    Inherits Dictionary(Of String, KeywordSet.KeywordType)

    ''' <summary>
    ''' The kind of a keyword: the style it is drawn in.
    ''' </summary>
    Public Class KeywordType
        Public Style As TextStyle
    End Class

    ''' <summary>
    ''' A run of text; <c>Type</c> is Nothing for plain text.
    ''' </summary>
    Public Class Match
        Public Text As String
        Public Type As KeywordType
    End Class

    Public Sub New()
        MyBase.New(StringComparer.OrdinalIgnoreCase)
    End Sub

    ''' <summary>
    ''' Splits the text into runs of word characters and runs of other characters; a word run
    ''' that is a keyword carries its type, and neighbouring plain runs are joined.
    ''' </summary>
    Public Function Parse(ByVal Text As String) As Match()
        Dim Result As New List(Of Match)
        Dim Start As Integer = 0
        Dim Type As KeywordType = Nothing

        Do While Start < Text.Length
            Dim IsWord As Boolean = Char.IsLetterOrDigit(Text(Start))
            Dim Finish As Integer = Start
            Do While Finish < Text.Length AndAlso Char.IsLetterOrDigit(Text(Finish)) = IsWord
                Finish += 1
            Loop
            Dim Run As String = Text.Substring(Start, Finish - Start)
            If Not (IsWord AndAlso Me.TryGetValue(Run, Type)) Then Type = Nothing
            If Type Is Nothing AndAlso Result.Count > 0 AndAlso Result(Result.Count - 1).Type Is Nothing Then
                Result(Result.Count - 1).Text &= Run
            Else
                Result.Add(New Match With {.Text = Run, .Type = Type})
            End If
            Start = Finish
        Loop
        Return Result.ToArray()
    End Function

End Class
