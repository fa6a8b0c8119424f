Partial Public Module Builder

    Public Enum ParseEvent
        TokenRead
        Shift
        Reduce
        Accept
        LexicalError
        SyntaxError
    End Enum

    ''' <summary>
    ''' One action of a test parse.
    ''' </summary>
    Public Class ParseStep
        Public Kind As ParseEvent
        ''' <summary>The token read, or the one with no action.</summary>
        Public Symbol As Symbol
        Public Text As String
        ''' <summary>The state shifted to, or the rule reduced by.</summary>
        Public Target As Integer
        Public Line As Integer
        Public Column As Integer
        Public Expected As New List(Of Symbol)

        ''' <summary>
        ''' What the step did, as the Test window shows it.
        ''' </summary>
        Public Function Describe() As String
            Select Case Kind
                Case ParseEvent.TokenRead : Return Symbol.ToString() & " '" & Text & "'"
                Case ParseEvent.Shift : Return "State " & Target
                Case ParseEvent.Reduce : Return Rules(Target).ToString()
                Case ParseEvent.LexicalError : Return "Line " & Line & ", column " & Column & ": '" & Text & "'"
                Case ParseEvent.SyntaxError
                    Return "Line " & Line & ", column " & Column & ": " & Symbol.ToString() & " '" & Text & "'; expected " & String.Join(" ", Expected)
            End Select
            ' Accept, and any kind not listed above, describes as an empty string.
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' Parses a text with the DFA and LALR tables, one action a step.
    ''' </summary>
    Public Class TestParser
        ''' <summary>
        ''' Index of the next character ReadToken looks at.
        ''' </summary>
        Private m_Text As String
        Private m_Position As Integer
        ''' <summary>
        ''' Holds state indexes only, with state 0 at the bottom. A Reduce pops one entry per body
        ''' symbol and pushes the goto state.
        ''' </summary>
        Private m_Stack As New Stack(Of Integer)
        ''' <summary>
        ''' The token read but not yet shifted. Nothing means the next Step reads a token instead of
        ''' acting on one.
        ''' </summary>
        Private m_Token As ParseStep
        Private m_Done As Boolean

        Public Sub New(ByVal Text As String)
            m_Text = Text
            m_Stack.Push(0)
        End Sub

        ''' <summary>True once the parse has accepted or met an error.</summary>
        Public ReadOnly Property Done() As Boolean
            Get
                Return m_Done
            End Get
        End Property

        ''' <summary>
        ''' The longest match at a position: its terminal and length, or Nothing.
        ''' </summary>
        Private Function Match(ByVal Start As Integer, ByRef Length As Integer) As Symbol
            ' Longest match: it walks the DFA from state 0 and remembers the last accepting state
            ' it passed along with the length so far. It stops at the end of the text or when no
            ' edge holds the character's UTF-16 code. Length is left untouched when nothing
            ' accepts, so the caller checks for Nothing first.
            Dim State As DFAState = DFAStates(0)
            Dim Result As Symbol = Nothing
            Dim Position As Integer = Start
            Do
                If State.Accept IsNot Nothing Then
                    Result = State.Accept
                    Length = Position - Start
                End If
                If Position >= m_Text.Length Then Exit Do
                Dim Code As Integer = AscW(m_Text(Position))
                ' Of several edges, the first whose character set holds the code is taken.
                Dim Edge As DFAEdge = State.Edges.Find(Function(E) CharSets(E.CharSetIndex).Contains(Code))
                If Edge Is Nothing Then Exit Do
                State = DFAStates(Edge.Target)
                Position += 1
            Loop
            Return Result
        End Function

        Private Function Place(ByVal Kind As ParseEvent, ByVal Position As Integer) As ParseStep
            Dim Before As String = m_Text.Substring(0, Position)
            Return New ParseStep With {.Kind = Kind, .Line = Before.Count(Function(C) C = vbLf) + 1, _
                                      .Column = Position - (Before.LastIndexOf(vbLf) + 1) + 1}
        End Function

        ''' <summary>
        ''' Reads the next token, skipping whitespace and comments; EOF at the end of the text.
        ''' </summary>
        Private Function ReadToken() As ParseStep
            Do
                ' At the end of the text it returns EOF, Symbols(0), with empty text and no
                ' advance, so each later call returns EOF again.
                If m_Position >= m_Text.Length Then
                    Dim Last As ParseStep = Place(ParseEvent.TokenRead, m_Text.Length)
                    Last.Symbol = Symbols(0)
                    Last.Text = ""
                    Return Last
                End If
                Dim Length As Integer
                Dim Found As Symbol = Match(m_Position, Length)
                If Found Is Nothing Then
                    Dim Failed As ParseStep = Place(ParseEvent.LexicalError, m_Position)
                    ' The failing character is the error's text. The position does not move,
                    ' because the error ends the parse.
                    Failed.Text = m_Text(m_Position)
                    Return Failed
                End If
                Dim Result As ParseStep = Place(ParseEvent.TokenRead, m_Position)
                Result.Symbol = Found
                Result.Text = m_Text.Substring(m_Position, Length)
                m_Position += Length
                Select Case Found.Kind
                    ' Noise is dropped, and the loop reads on.
                    Case SymbolKind.Noise
                    Case SymbolKind.CommentLine
                        ' A line comment runs to the next LF, which is left for the next match, or
                        ' to the end of the text.
                        Dim Finish As Integer = m_Text.IndexOf(vbLf, m_Position)
                        m_Position = If(Finish = -1, m_Text.Length, Finish)
                    Case SymbolKind.CommentStart
                        ' A block comment is scanned one character at a time until a match at the
                        ' current position is a CommentEnd, which is consumed. Without one, the
                        ' rest of the text is skipped.
                        Do While m_Position < m_Text.Length
                            Dim Ended As Symbol = Match(m_Position, Length)
                            If Ended IsNot Nothing AndAlso Ended.Kind = SymbolKind.CommentEnd Then
                                m_Position += Length
                                Exit Do
                            End If
                            m_Position += 1
                        Loop
                    Case Else
                        Return Result
                End Select
            Loop
        End Function

        ''' <summary>
        ''' Performs one parse action: reads a token, or shifts, reduces or accepts it.
        ''' </summary>
        ''' <returns>The step, or Nothing once the parse is done.</returns>
        Public Function [Step]() As ParseStep
            If m_Done Then Return Nothing
            ' Reading a token is a step of its own, so the window shows each token before the
            ' action taken on it.
            If m_Token Is Nothing Then
                m_Token = ReadToken()
                m_Done = m_Token.Kind = ParseEvent.LexicalError
                Return m_Token
            End If

            Dim State As LRState = LALRStates(m_Stack.Peek())
            ' Actions are matched to the token's symbol with Is, so the lexer's and the tables'
            ' Symbol objects must be the same.
            Dim Action As LRAction = State.Actions.Find(Function(A) A.Symbol Is m_Token.Symbol)
            Dim Result As New ParseStep With {.Symbol = m_Token.Symbol, .Text = m_Token.Text, .Line = m_Token.Line, .Column = m_Token.Column}
            If Action Is Nothing Then
                Result.Kind = ParseEvent.SyntaxError
                ' The expected symbols are the ones with Shift, Reduce or Accept actions in this
                ' state. Goto actions are left out because they are on nonterminals.
                Result.Expected.AddRange(From A In State.Actions Where A.Kind <> ActionKind.Goto Select A.Symbol)
                m_Done = True
                Return Result
            End If
            Result.Target = Action.Target
            Select Case Action.Kind
                Case ActionKind.Shift
                    Result.Kind = ParseEvent.Shift
                    m_Stack.Push(Action.Target)
                    ' Clearing the token makes the next Step read a fresh one.
                    m_Token = Nothing
                Case ActionKind.Reduce
                    Result.Kind = ParseEvent.Reduce
                    Dim Reduced As Rule = Rules(Action.Target)
                    ' A rule with an empty body pops nothing. The state then exposed gives the
                    ' goto on the rule's head, and m_Token is kept, so the next Step acts on the
                    ' same token in the new state.
                    For Index As Integer = 1 To Reduced.Body.Count
                        m_Stack.Pop()
                    Next
                    m_Stack.Push(LALRStates(m_Stack.Peek()).Actions.Find(Function(A) A.Symbol Is Reduced.Head).Target)
                ' A token can only meet Shift, Reduce or Accept, since Goto actions are on
                ' nonterminals, so this branch is Accept.
                Case Else
                    Result.Kind = ParseEvent.Accept
                    m_Done = True
            End Select
            Return Result
        End Function
    End Class

End Module
