Partial Public Module Builder

#Region " Types "

    Public Enum ActionKind
        Shift
        Reduce
        [Goto]
        Accept
    End Enum

    Public Class LRAction
        Public Symbol As Symbol
        Public Kind As ActionKind
        ''' <summary>The state of a Shift or Goto; the rule of a Reduce.</summary>
        Public Target As Integer
    End Class

    Public Class LRState
        Public Index As Integer
        Public Actions As New List(Of LRAction)
    End Class

#End Region

#Region " Data "

    Public LALRStates As New List(Of LRState)

#End Region

#Region " Step 2: the LALR tables "

    ''' <summary>An item is a rule and the position of the dot in it.</summary>
    Private Function Item(ByVal RuleIndex As Integer, ByVal Dot As Integer) As Integer
        ' Packs an item into one Integer as RuleIndex * 1024 + Dot, so \ 1024 gives back the rule
        ' and Mod 1024 the dot; rule 3 with the dot before its third symbol is 3 * 1024 + 2 =
        ' 3074. Each body must stay under 1024 symbols for the two parts to stay apart.
        Return RuleIndex * 1024 + Dot
    End Function

    ''' <summary>
    ''' Builds the LALR(1) states for the rules and the added rule &lt;S'&gt; ::= &lt;Start&gt; EOF
    ''' (step 2).
    ''' </summary>
    ''' <returns>False when two actions meet on one symbol of a state.</returns>
    Public Function CreateLALR() As Boolean
        LALRStates.Clear()
        Dim Errors As Integer = BeginStep(LogSection.LALR)
        ' Strips spaces and then the angle brackets, so a parameter of " <Expr> " looks up the
        ' nonterminal named Expr.
        Dim StartName As String = GetParameter("Start Symbol").Trim().TrimStart("<"c).TrimEnd(">"c)
        Dim Start As Symbol = FindSymbol(StartName, SymbolKind.Nonterminal)
        Dim EOF As Symbol = Symbols(0)
        Dim All As New List(Of Rule)(Rules)
        ' The added rule's index is Rules.Count, the position it takes at the end of All, so
        ' All(Index) finds every rule including this one. Its head is a fresh symbol with Index -1
        ' that is absent from Symbols and never appears in a body.
        Dim Augmented As New Rule With {.Index = Rules.Count, .Head = New Symbol With {.Name = "S'", .Kind = SymbolKind.Nonterminal, .Index = -1}}
        Augmented.Body.AddRange({Start, EOF})
        All.Add(Augmented)

        ' Which nonterminals derive empty text, and the terminals each can start with.
        Dim Nullable As New HashSet(Of Symbol)
        ' A terminal's First set is the terminal itself; a nonterminal's starts empty and is
        ' filled by the loop below.
        Dim First As New Dictionary(Of Symbol, HashSet(Of Symbol))
        For Each S As Symbol In Symbols
            First(S) = New HashSet(Of Symbol)
            If S.Kind <> SymbolKind.Nonterminal Then First(S).Add(S)
        Next
        First(Augmented.Head) = New HashSet(Of Symbol)
        ' Adds the First set of each symbol of a body to Result, stopping at the first symbol that
        ' is not nullable. It returns True only when every symbol is nullable, and an empty body
        ' counts as nullable. For a body A b with A nullable, it adds First(A) and {b} and returns
        ' False.
        Dim FirstOf = Function(Body As IEnumerable(Of Symbol), Result As HashSet(Of Symbol)) As Boolean
                          For Each S As Symbol In Body
                              Result.UnionWith(First(S))
                              If Not Nullable.Contains(S) Then Return False
                          Next
                          Return True
                      End Function
        Dim Changed As Boolean = True
        ' Repeats over all rules until no head becomes newly nullable and no First set grows.
        ' Nullable.Add runs only when the body is nullable, and it is True only the first time the
        ' head is added.
        Do While Changed
            Changed = False
            For Each R As Rule In All
                Dim Count As Integer = First(R.Head).Count
                If FirstOf(R.Body, First(R.Head)) AndAlso Nullable.Add(R.Head) Then Changed = True
                If First(R.Head).Count <> Count Then Changed = True
            Next
        Loop

        ' The LR(0) states, each found by its kernel items.
        Dim Kernels As New List(Of SortedSet(Of Integer))
        ' Kernels, Moves and later Ahead and LALRStates share one index per state. Moves maps a
        ' symbol's Index to the state reached on it. Found maps a kernel's text key to its state.
        Dim Moves As New List(Of SortedDictionary(Of Integer, Integer))
        Dim Found As New Dictionary(Of String, Integer)
        ' The LR(0) closure: for each item whose dot stands before a nonterminal, it adds that
        ' nonterminal's rules with the dot at 0. An item is pushed only when Result.Add reports it
        ' new, so left-recursive rules end the loop.
        Dim Closure0 = Function(Kernel As IEnumerable(Of Integer)) As SortedSet(Of Integer)
                           Dim Result As New SortedSet(Of Integer)(Kernel)
                           Dim Work As New Stack(Of Integer)(Result)
                           Do While Work.Count > 0
                               Dim I As Integer = Work.Pop()
                               Dim R As Rule = All(I \ 1024)
                               If I Mod 1024 < R.Body.Count AndAlso R.Body(I Mod 1024).Kind = SymbolKind.Nonterminal Then
                                   ' Heads are matched with Is, so a rule's head must be the same
                                   ' Symbol object that the bodies use.
                                   For Each Other As Rule In All.Where(Function(X) X.Head Is R.Body(I Mod 1024))
                                       If Result.Add(Item(Other.Index, 0)) Then Work.Push(Item(Other.Index, 0))
                                   Next
                               End If
                           Loop
                           Return Result
                       End Function
        Dim StateOf = Function(Kernel As SortedSet(Of Integer)) As Integer
                          ' Because a SortedSet lists its items in order, the same kernel always
                          ' gives the same key, whatever order its items were added in.
                          Dim Key As String = String.Join(",", Kernel)
                          If Not Found.ContainsKey(Key) Then
                              Found.Add(Key, Kernels.Count)
                              Kernels.Add(Kernel)
                              Moves.Add(New SortedDictionary(Of Integer, Integer))
                          End If
                          Return Found(Key)
                      End Function
        ' State 0 is the kernel S' ::= . Start EOF.
        StateOf(New SortedSet(Of Integer) From {Item(Augmented.Index, 0)})
        For State As Integer = 0 To Integer.MaxValue
            ' Kernels grows as StateOf finds new kernels in the loop below, so this index loop
            ' works as a queue and stops once every state found has had its moves made.
            If State >= Kernels.Count Then Exit For
            ' Keyed by symbol Index and sorted, so moves and the numbering of new states follow
            ' symbol order.
            Dim Next0 As New SortedDictionary(Of Integer, SortedSet(Of Integer))
            For Each I As Integer In Closure0(Kernels(State))
                Dim R As Rule = All(I \ 1024)
                ' The added rule's EOF is not shifted: it accepts.
                If I Mod 1024 < R.Body.Count AndAlso Not (R Is Augmented AndAlso I Mod 1024 = 1) Then
                    Dim X As Symbol = R.Body(I Mod 1024)
                    If Not Next0.ContainsKey(X.Index) Then Next0.Add(X.Index, New SortedSet(Of Integer))
                    ' I + 1 is the same item with the dot one symbol further on, which becomes a
                    ' kernel item of the target state.
                    Next0(X.Index).Add(I + 1)
                End If
            Next
            For Each Pair In Next0
                Moves(State)(Pair.Key) = StateOf(Pair.Value)
            Next
        Next

        ' The lookaheads of the kernel items, spread until nothing changes.
        Dim Ahead As New List(Of Dictionary(Of Integer, HashSet(Of Symbol)))
        ' Each kernel item starts with no lookaheads, and state 0's kernel item among them. EOF
        ' reaches items only through First(EOF) in the added rule's body.
        For Each Kernel As SortedSet(Of Integer) In Kernels
            Ahead.Add(Kernel.ToDictionary(Function(I) I, Function(I) New HashSet(Of Symbol)))
        Next
        ' Extends one state's kernel lookaheads through its closure, working on copies so Ahead
        ' itself is unchanged. For A ::= x . B y, the rules of B get First(y), and they also get
        ' the item's own lookaheads when y is nullable. An item is pushed again whenever its set
        ' grows, so the growth reaches the items derived from it.
        Dim Closure1 = Function(State As Integer) As Dictionary(Of Integer, HashSet(Of Symbol))
                           Dim Result As Dictionary(Of Integer, HashSet(Of Symbol)) = Ahead(State).ToDictionary(Function(P) P.Key, Function(P) New HashSet(Of Symbol)(P.Value))
                           Dim Work As New Stack(Of Integer)(Result.Keys)
                           Do While Work.Count > 0
                               Dim I As Integer = Work.Pop()
                               Dim R As Rule = All(I \ 1024)
                               Dim Dot As Integer = I Mod 1024
                               If Dot < R.Body.Count AndAlso R.Body(Dot).Kind = SymbolKind.Nonterminal Then
                                   Dim Look As New HashSet(Of Symbol)
                                   If FirstOf(R.Body.Skip(Dot + 1), Look) Then Look.UnionWith(Result(I))
                                   For Each Other As Rule In All.Where(Function(X) X.Head Is R.Body(Dot))
                                       Dim J As Integer = Item(Other.Index, 0)
                                       Dim IsNew As Boolean = Not Result.ContainsKey(J)
                                       If IsNew Then Result.Add(J, New HashSet(Of Symbol))
                                       Dim Count As Integer = Result(J).Count
                                       Result(J).UnionWith(Look)
                                       If IsNew Or Result(J).Count <> Count Then Work.Push(J)
                                   Next
                               End If
                           Loop
                           Return Result
                       End Function
        Changed = True
        Do While Changed
            Changed = False
            ' Propagation: a closure item with its dot before a symbol that has a move passes its
            ' lookaheads to the same item, dot advanced, in the target state. Pair.Key + 1 is a
            ' kernel item there because StateOf built that kernel from exactly these advanced
            ' items. The outer loop repeats until no set grows.
            For State As Integer = 0 To Kernels.Count - 1
                For Each Pair In Closure1(State)
                    Dim R As Rule = All(Pair.Key \ 1024)
                    Dim Dot As Integer = Pair.Key Mod 1024
                    If Dot < R.Body.Count AndAlso Moves(State).ContainsKey(R.Body(Dot).Index) Then
                        Dim Target As HashSet(Of Symbol) = Ahead(Moves(State)(R.Body(Dot).Index))(Pair.Key + 1)
                        Dim Count As Integer = Target.Count
                        Target.UnionWith(Pair.Value)
                        If Target.Count <> Count Then Changed = True
                    End If
                Next
            Next
        Loop

        ' The actions; two on one symbol are a conflict.
        For State As Integer = 0 To Kernels.Count - 1
            ' LALRStates gets one table per state, in state order, so a Shift or Goto target
            ' indexes LALRStates directly.
            Dim Table As New LRState With {.Index = State}
            LALRStates.Add(Table)
            Dim Items As Dictionary(Of Integer, HashSet(Of Symbol)) = Closure1(State)
            ' The item S' ::= Start . EOF is present only in the state reached on Start from state
            ' 0, and Accept on EOF goes there.
            If Items.ContainsKey(Item(Augmented.Index, 1)) Then
                Table.Actions.Add(New LRAction With {.Symbol = EOF, .Kind = ActionKind.Accept})
            End If
            For Each Pair In Moves(State)
                Dim X As Symbol = Symbols(Pair.Key)
                Table.Actions.Add(New LRAction With {.Symbol = X, .Kind = If(X.Kind = SymbolKind.Nonterminal, ActionKind.Goto, ActionKind.Shift), .Target = Pair.Value})
            Next
            ' Completed items give Reduce actions. The added rule never reduces, since its
            ' completion is the Accept above.
            For Each Pair In Items.Where(Function(P) P.Key Mod 1024 = All(P.Key \ 1024).Body.Count And P.Key \ 1024 <> Augmented.Index)
                Dim RuleIndex As Integer = Pair.Key \ 1024
                ' Lookaheads are taken in symbol order, so each rerun gives the same conflicts,
                ' log lines and kept actions.
                For Each X As Symbol In Pair.Value.OrderBy(Function(S) S.Index)
                    ' On a conflict, the action already in the table stays and the other is only
                    ' logged. For a reduce-reduce conflict, the rule found first wins.
                    Dim Other As LRAction = Table.Actions.Find(Function(A) A.Symbol Is X)
                    If Other Is Nothing Then
                        Table.Actions.Add(New LRAction With {.Symbol = X, .Kind = ActionKind.Reduce, .Target = RuleIndex})
                    ElseIf Other.Kind = ActionKind.Reduce Then
                        AddLog(LogKind.Error, LogSection.LALR, "Reduce-Reduce conflict in state " & State & " on " & X.ToString() & " between rules " & Rules(Other.Target).ToString() & " and " & Rules(RuleIndex).ToString())
                    Else
                        ' Lists the rules whose dot stands before X in this state, to name what
                        ' the reduce collides with in the message.
                        Dim Shifting As IEnumerable(Of String) = From I In Items.Keys Where I Mod 1024 < All(I \ 1024).Body.Count AndAlso All(I \ 1024).Body(I Mod 1024) Is X Select Text = All(I \ 1024).ToString()
                        AddLog(LogKind.Error, LogSection.LALR, "Shift-Reduce conflict in state " & State & " on " & X.ToString() & " between shifting in " & String.Join(", ", Shifting) & " and reducing " & Rules(RuleIndex).ToString())
                    End If
                Next
            Next
            ' Orders each state's actions by symbol Index. The LALR window lists them in this
            ' order, and the Test window's expected symbols follow it too.
            Table.Actions.Sort(Function(A, B) A.Symbol.Index.CompareTo(B.Symbol.Index))
        Next

        ' The count from BeginStep and both possible stages go to FinishStep, whose Boolean is
        ' this function's result.
        Return FinishStep(Errors, BuildStage.LALRError, BuildStage.LALRReady, LogSection.LALR, _
                          "The LALR tables were created: " & LALRStates.Count & " states.")
    End Function

#End Region

End Module
