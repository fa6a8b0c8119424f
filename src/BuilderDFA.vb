Partial Public Module Builder

#Region " Types "

    Public Class DFAEdge
        ''' <summary>The index of the edge's set in the Character Sets table.</summary>
        Public CharSetIndex As Integer
        ''' <summary>
        ''' The index of the state this edge leads to in DFAStates.
        ''' </summary>
        Public Target As Integer
    End Class

    Public Class DFAState
        ''' <summary>
        ''' Equals the state's position in DFAStates; Visit in CreateDFA sets it.
        ''' </summary>
        Public Index As Integer
        ''' <summary>The terminal the state accepts, or Nothing.</summary>
        Public Accept As Symbol
        Public Edges As New List(Of DFAEdge)
    End Class

    ''' <summary>
    ''' A nondeterministic automaton: each state's edges, an edge's set Nothing for an empty move.
    ''' </summary>
    Friend Class Nfa
        ''' <summary>
        ''' The outer list is indexed by state number, so a state's number is its position. An edge
        ''' whose key is Nothing is an empty move.
        ''' </summary>
        Public Edges As New List(Of List(Of KeyValuePair(Of CharSet, Integer)))
        ''' <summary>
        ''' Maps the end state of a terminal's expression to that terminal.
        ''' </summary>
        Public Accept As New Dictionary(Of Integer, Symbol)

        Public Function NewState() As Integer
            Edges.Add(New List(Of KeyValuePair(Of CharSet, Integer)))
            Return Edges.Count - 1
        End Function

        Public Sub AddEdge(ByVal From As Integer, ByVal Chars As CharSet, ByVal [To] As Integer)
            Edges(From).Add(New KeyValuePair(Of CharSet, Integer)(Chars, [To]))
        End Sub

        ''' <summary>
        ''' The states reached from these by empty moves, these included.
        ''' </summary>
        Public Function Closure(ByVal States As IEnumerable(Of Integer)) As SortedSet(Of Integer)
            ' A worklist walk over empty moves only. The SortedSet keeps the states in ascending
            ' order, so joining them gives one key per distinct set.
            Dim Result As New SortedSet(Of Integer)(States)
            Dim Work As New Stack(Of Integer)(Result)
            Do While Work.Count > 0
                For Each Edge In Edges(Work.Pop())
                    If Edge.Key Is Nothing AndAlso Result.Add(Edge.Value) Then Work.Push(Edge.Value)
                Next
            Loop
            Return Result
        End Function
    End Class

    ''' <summary>
    ''' Reads a terminal's regular expression into an automaton's states.
    ''' </summary>
    Friend Class RegExpReader
        Private m_Text As String
        Private m_Line As Integer
        ''' <summary>
        ''' Cursor into m_Text. Peek and ReadUntil move it forward and never back.
        ''' </summary>
        Private m_Position As Integer
        Private m_Nfa As Nfa

        ''' <summary>True while the expression is fixed text.</summary>
        Public Fixed As Boolean = True

        ''' <summary>
        ''' CreateDFA passes one shared automaton so that every terminal's states live together.
        ''' AnalyzeGrammar passes none, so its states are thrown away.
        ''' </summary>
        Public Sub New(ByVal Text As String, ByVal Line As Integer, Optional ByVal Target As Nfa = Nothing)
            m_Text = Text
            m_Line = Line
            m_Nfa = If(Target, New Nfa)
        End Sub

        ''' <summary>
        ''' The first and last states of the expression, or Nothing when it is not valid.
        ''' </summary>
        Public Function Read() As Integer()
            ' ReadExpression stops at the end of the text or at a ')' it cannot match. Leftover
            ' text, such as an unmatched ')', is logged and Read returns Nothing.
            Dim Result As Integer() = ReadExpression()
            SkipBlanks()
            If m_Position < m_Text.Length Then
                AddLog(LogKind.Error, LogSection.Grammar, "The expression " & m_Text & " has an unexpected " & m_Text(m_Position), m_Line)
                Return Nothing
            End If
            Return Result
        End Function

        Private Sub SkipBlanks()
            Do While m_Position < m_Text.Length AndAlso Char.IsWhiteSpace(m_Text(m_Position))
                m_Position += 1
            Loop
        End Sub

        Private Function Peek() As Char
            SkipBlanks()
            ' Skipping blanks here makes spaces between items insignificant. At the end of the
            ' text, Peek returns Nothing (character 0).
            Return If(m_Position < m_Text.Length, m_Text(m_Position), Nothing)
        End Function

        Private Function ReadExpression() As Integer()
            ' Each alternative joins First to its start and its end to Last by empty moves, so
            ' "a|b" gives two parallel branches. Any '|' clears Fixed.
            Dim First As Integer = m_Nfa.NewState()
            Dim Last As Integer = m_Nfa.NewState()
            Do
                Dim Part As Integer() = ReadSequence()
                m_Nfa.AddEdge(First, Nothing, Part(0))
                m_Nfa.AddEdge(Part(1), Nothing, Last)
                If Peek() <> "|"c Then Exit Do
                Fixed = False
                m_Position += 1
            Loop
            Return {First, Last}
        End Function

        Private Function ReadSequence() As Integer()
            Dim First As Integer = m_Nfa.NewState()
            Dim Last As Integer = First
            ' Items are joined by empty moves. An empty sequence returns {First, First}, which
            ' matches empty text.
            Do While Peek() <> Nothing AndAlso Peek() <> "|"c AndAlso Peek() <> ")"c
                Dim Item As Integer() = ReadItem()
                Dim Quantifier As Char = Peek()
                ' '?' and '*' add the skip Start to Finish; '*' and '+' add the loop from the
                ' item's end back to its start. So 'a'+ allows one or more a's, and 'a'? allows
                ' zero or one.
                If Quantifier = "*"c Or Quantifier = "+"c Or Quantifier = "?"c Then
                    m_Position += 1
                    Fixed = False
                    Dim Start As Integer = m_Nfa.NewState()
                    Dim Finish As Integer = m_Nfa.NewState()
                    m_Nfa.AddEdge(Start, Nothing, Item(0))
                    m_Nfa.AddEdge(Item(1), Nothing, Finish)
                    If Quantifier <> "+"c Then m_Nfa.AddEdge(Start, Nothing, Finish)
                    If Quantifier <> "?"c Then m_Nfa.AddEdge(Item(1), Nothing, Item(0))
                    Item = {Start, Finish}
                End If
                m_Nfa.AddEdge(Last, Nothing, Item(0))
                Last = Item(1)
            Loop
            Return {First, Last}
        End Function

        ''' <summary>
        ''' One character's set: either case of a letter where the grammar is not case sensitive.
        ''' </summary>
        Private Function CharItem(ByVal C As Char) As CharSet
            Dim Result As New CharSet(AscW(C), AscW(C))
            If Not Builder.CaseSensitive Then
                ' For example, 'a' gives the set of a and A. CaseSensitive is read on each call.
                Result = Result.Union(CharSet.FromText(Char.ToUpperInvariant(C) & Char.ToLowerInvariant(C)))
            End If
            Return Result
        End Function

        Private Function Chain(ByVal Sets As IEnumerable(Of CharSet)) As Integer()
            ' One new state per set, linked in order by edges on that set. An empty list gives
            ' {First, First}, so '' matches empty text.
            Dim First As Integer = m_Nfa.NewState()
            Dim Last As Integer = First
            For Each Item As CharSet In Sets
                Dim [Next] As Integer = m_Nfa.NewState()
                m_Nfa.AddEdge(Last, Item, [Next])
                Last = [Next]
            Next
            Return {First, Last}
        End Function

        Private Function ReadUntil(ByVal Closer As Char) As String
            ' m_Position is on the opening character, so the search starts just after it. A
            ' missing closer is logged and the rest of the text is taken. Afterwards the cursor
            ' sits past the closer, clamped to the text's end.
            Dim Finish As Integer = m_Text.IndexOf(Closer, m_Position + 1)
            If Finish = -1 Then
                AddLog(LogKind.Error, LogSection.Grammar, "The expression " & m_Text & " lacks a closing " & Closer, m_Line)
                Finish = m_Text.Length
            End If
            Dim Result As String = m_Text.Substring(m_Position + 1, Finish - m_Position - 1)
            m_Position = Math.Min(Finish + 1, m_Text.Length)
            Return Result
        End Function

        Private Function ReadItem() As Integer()
            Select Case Peek()
                Case "'"c
                    ' '' inside the quotes stands for one quote.
                    Dim Text As String = ""
                    Do
                        Text &= ReadUntil("'"c)
                        If m_Position < m_Text.Length AndAlso m_Text(m_Position) = "'"c Then
                            Text &= "'"
                        Else
                            Exit Do
                        End If
                    Loop
                    Return Chain(Text.Select(Function(C) CharItem(C)))
                Case "["c
                    Fixed = False
                    Return Chain({CharSet.FromText(ReadUntil("]"c))})
                Case "{"c
                    Fixed = False
                    Return Chain({GetSet(ReadUntil("}"c), m_Line)})
                ' A nested expression. A missing ')' is logged, but the inner states are still
                ' returned.
                Case "("c
                    Fixed = False
                    m_Position += 1
                    Dim Inner As Integer() = ReadExpression()
                    If Peek() = ")"c Then
                        m_Position += 1
                    Else
                        AddLog(LogKind.Error, LogSection.Grammar, "The expression " & m_Text & " lacks a closing )", m_Line)
                    End If
                    Return Inner
                Case Else
                    ' Any other character stands for itself and does not clear Fixed.
                    m_Position += 1
                    Return Chain({CharItem(m_Text(m_Position - 1))})
            End Select
        End Function
    End Class

#End Region

#Region " Data "

    Public DFAStates As New List(Of DFAState)

    ''' <summary>
    ''' The Character Sets table: the distinct sets that label the DFA's edges.
    ''' </summary>
    Public CharSets As New List(Of CharSet)

#End Region

#Region " Step 3: the DFA "

    ''' <summary>
    ''' Builds one automaton for every terminal but EOF and Error (step 3).
    ''' </summary>
    ''' <returns>False when a terminal matches empty text or two terminals accept the same text.</returns>
    Public Function CreateDFA() As Boolean
        DFAStates.Clear()
        CharSets.Clear()
        ' Drops only the DFA and Test entries of earlier runs. The returned count lets FinishStep
        ' check just this run's entries.
        Dim Errors As Integer = BeginStep(LogSection.DFA)
        Dim Automaton As New Nfa
        ' Root joins every terminal's expression by empty moves, so a single automaton scans for
        ' all terminals at once.
        Dim Root As Integer = Automaton.NewState()
        ' Nonterminals, EOF and Error have no expression. Whitespace and the comment terminals are
        ' included.
        For Each Item As Symbol In Symbols.Where(Function(S) S.Kind <> SymbolKind.Nonterminal And S.Kind <> SymbolKind.End And S.Kind <> SymbolKind.Error)
            Dim Part As Integer() = New RegExpReader(Item.Pattern, Item.Line, Automaton).Read()
            ' An invalid expression has already been logged by Read. It is skipped so the
            ' construction can go on.
            If Part Is Nothing Then Continue For
            Automaton.AddEdge(Root, Nothing, Part(0))
            Automaton.Accept(Part(1)) = Item
            ' The terminal matches empty text when its end state can be reached from its start by
            ' empty moves alone, as with {Digit}*.
            If Automaton.Closure({Part(0)}).Contains(Part(1)) Then
                AddLog(LogKind.Error, LogSection.DFA, "The terminal " & Item.ToString() & " matches empty text.", Item.Line)
            End If
        Next

        ' Subset construction; each state's edges split the characters into stretches that lead
        ' to the same states.
        Dim Found As New Dictionary(Of String, Integer)
        Dim Members As New List(Of SortedSet(Of Integer))
        ' The key is the comma-joined, sorted list of NFA state numbers. A new set gets the next
        ' DFA state, which keeps Members and DFAStates parallel.
        Dim Visit = Function(States As SortedSet(Of Integer)) As Integer
                        Dim Key As String = String.Join(",", States)
                        If Not Found.ContainsKey(Key) Then
                            Found.Add(Key, Members.Count)
                            Members.Add(States)
                            DFAStates.Add(New DFAState With {.Index = DFAStates.Count})
                        End If
                        Return Found(Key)
                    End Function
        ' DFA state 0 is always the closure of Root.
        Visit(Automaton.Closure({Root}))
        Dim Current As Integer = 0
        ' Members grows as Visit finds new sets, so the loop ends once every state found has been
        ' processed.
        Do While Current < Members.Count
            Dim State As DFAState = DFAStates(Current)
            Dim Accepted As List(Of Symbol) = Members(Current).Where(Function(N) Automaton.Accept.ContainsKey(N)).Select(Function(N) Automaton.Accept(N)).Distinct().ToList()
            If Accepted.Count = 1 Then
                State.Accept = Accepted(0)
            ElseIf Accepted.Count > 1 Then
                ' A tie is broken by a single literal. Text "if" ends both 'if' and an identifier
                ' {Letter}+, and the state accepts 'if'. With no literal, or two or more, the
                ' first two terminals are logged at the second one's line.
                Dim Literals As List(Of Symbol) = Accepted.Where(Function(S) S.IsLiteral).ToList()
                If Literals.Count = 1 Then
                    State.Accept = Literals(0)
                Else
                    AddLog(LogKind.Error, LogSection.DFA, "DFA state " & Current & " accepts both " & Accepted(0).ToString() & " and " & Accepted(1).ToString() & ".", Accepted(1).Line)
                End If
            End If

            Dim Moves As New List(Of KeyValuePair(Of CharSet, Integer))
            For Each N As Integer In Members(Current)
                Moves.AddRange(Automaton.Edges(N).Where(Function(E) E.Key IsNot Nothing))
            Next
            ' Each range contributes its first code and the code just after its last. Between two
            ' neighbouring bounds, every code lies in exactly the same edge sets.
            Dim Bounds As New SortedSet(Of Integer)
            For Each Move In Moves
                For Each R In Move.Key.Ranges
                    Bounds.Add(R.Key)
                    Bounds.Add(R.Value + 1)
                Next
            Next
            Dim Targets As New Dictionary(Of String, KeyValuePair(Of SortedSet(Of Integer), CharSet))
            Dim Points As List(Of Integer) = Bounds.ToList()
            ' Example: ranges 97–122 and 101–103 give bounds 97, 101, 104 and 123, so the
            ' stretches are 97–100, 101–103 and 104–122. The first code stands for its whole
            ' stretch. The first and third stretches reach the same states and are merged into one
            ' set.
            For Index As Integer = 0 To Points.Count - 2
                Dim Code As Integer = Points(Index)
                Dim Reached As New SortedSet(Of Integer)(Moves.Where(Function(M) M.Key.Contains(Code)).Select(Function(M) M.Value))
                ' A stretch that no edge covers, a gap between ranges, gets no DFA edge.
                If Reached.Count = 0 Then Continue For
                Reached = Automaton.Closure(Reached)
                Dim Key As String = String.Join(",", Reached)
                Dim Stretch As New CharSet(Code, Points(Index + 1) - 1)
                If Targets.ContainsKey(Key) Then
                    Targets(Key) = New KeyValuePair(Of SortedSet(Of Integer), CharSet)(Reached, Targets(Key).Value.Union(Stretch))
                Else
                    Targets.Add(Key, New KeyValuePair(Of SortedSet(Of Integer), CharSet)(Reached, Stretch))
                End If
            Next
            For Each Target In Targets.Values
                ' Reuses an existing entry where IndexOf finds one equal to this set; otherwise
                ' the set is appended.
                Dim SetIndex As Integer = CharSets.IndexOf(Target.Value)
                If SetIndex = -1 Then
                    CharSets.Add(Target.Value)
                    SetIndex = CharSets.Count - 1
                End If
                ' Visit may add the target as a new DFA state, which a later pass of the loop
                ' processes.
                State.Edges.Add(New DFAEdge With {.CharSetIndex = SetIndex, .Target = Visit(Target.Key)})
            Next
            Current += 1
        Loop

        ' Complete is the final stage; this step fails if any error was logged since BeginStep.
        Return FinishStep(Errors, BuildStage.DFAError, BuildStage.Complete, LogSection.DFA, _
                          "The DFA tables were created: " & DFAStates.Count & " states, " & CharSets.Count & " character sets.")
    End Function

#End Region

End Module
