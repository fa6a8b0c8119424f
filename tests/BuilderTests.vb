''' <summary>
''' The builder's steps: analysis, the LALR and DFA tables, and the test parse.
''' </summary>
Public Class BuilderTests

    ''' <summary>
    ''' Grammar text shared with the editor and main-window tests, joined with vbLf. It holds two
    ''' parameters, a set, three terminals, a line comment, a block comment over two lines, and
    ''' rules whose alternatives sit on their own "|" lines and also inside one line. The tests
    ''' expect it to yield 14 symbols and 8 rules: two for &lt;Exp&gt;, two for &lt;Term&gt;, four
    ''' for &lt;Value&gt;.
    ''' </summary>
    Friend Const Expressions As String = _
        """Name"" = 'Calc'" & vbLf & _
        """Start Symbol"" = <Exp>" & vbLf & _
        "! a line comment" & vbLf & _
        "{Id Tail} = {Letter} + {Digit} + [_]" & vbLf & _
        "Id = {Letter}{Id Tail}*" & vbLf & _
        "Number = {Digit}+ ('.' {Digit}+)?" & vbLf & _
        "Comment Line = '//'" & vbLf & _
        "!* a block" & vbLf & "comment *!" & vbLf & _
        "<Exp> ::= <Exp> '+' <Term>" & vbLf & _
        "        | <Term>" & vbLf & _
        "<Term> ::= <Term> '*' <Value> | <Value>" & vbLf & _
        "<Value> ::= Id | Number | '(' <Exp> ')' | let"

    Private Shared Function Build(ByVal Grammar As String) As Boolean
        ' The three stages run in their fixed order, and AndAlso stops at the first one that
        ' returns False. A later stage is never run on a grammar whose earlier stage failed, and
        ' True means all three succeeded.
        Return Builder.AnalyzeGrammar(Grammar) AndAlso Builder.CreateLALR() AndAlso Builder.CreateDFA()
    End Function

    Private Shared Function Parse(ByVal Text As String) As List(Of Builder.ParseStep)
        ' The parser is driven one step at a time until Done, and every step is kept. The tests
        ' read the last entry to learn how the parse ended: Accept, a syntax error or a lexical
        ' error.
        Dim Parser As New Builder.TestParser(Text)
        Dim Steps As New List(Of Builder.ParseStep)
        Do Until Parser.Done
            Steps.Add(Parser.Step())
        Loop
        Return Steps
    End Function

    Private Shared Function Errors() As String()
        Return (From E In Builder.Log Where E.Kind = Builder.LogKind.Error Select E.Message & " @" & E.Line).ToArray()
    End Function

    <Fact>
    Public Sub AnalysisReadsParametersSymbolsAndRules()
        Assert.True(Builder.AnalyzeGrammar(Expressions), String.Join(vbLf, Errors()))
        Assert.Equal({"Name=Calc", "Start Symbol=<Exp>"}, Builder.Parameters.Select(Function(P) P.Name & "=" & P.Value))
        ' Comment Line sits at index 3, ahead of Id and Number even though it is defined after
        ' them. Literals follow in their order of first use in the rules, and nonterminals come
        ' last.
        Assert.Equal({"EOF", "Error", "Whitespace", "Comment Line", "Id", "Number", "'+'", "'*'", "'('", "')'", "let", "<Exp>", "<Term>", "<Value>"}, _
                     Builder.Symbols.Select(Function(S) S.ToString()))
        Assert.Equal(Builder.SymbolKind.CommentLine, Builder.Symbols(3).Kind)
        Assert.Equal("<Exp> ::= <Exp> '+' <Term>", Builder.Rules(0).ToString())
        ' The rules are numbered in the order written: 0 and 1 for <Exp>, 2 and 3 for <Term>, 4 to
        ' 7 for <Value>. So index 6 is the third alternative of <Value>.
        Assert.Equal("<Value> ::= '(' <Exp> ')'", Builder.Rules(6).ToString())
        Assert.Equal(8, Builder.Rules.Count)
    End Sub

    <Fact>
    Public Sub AnalysisLogsEachErrorWithItsLine()
        Assert.False(Builder.AnalyzeGrammar("""Start Symbol"" = <S>" & vbLf & "<S> ::= <T> {Missing}" & vbLf & _
                                            "what is this" & vbLf & "A = 'a'" & vbLf & "A = 'b'" & vbLf & "B = {Nope}" & vbLf & "<U> ::= A"))
        Assert.Equal({"This line does not fit any kind of definition: what is this @3", _
                      "The terminal A is defined twice. @5", _
                      "The set {Nope} is used but not defined. @6", _
                      "The nonterminal <T> is used but has no rules. @2"}, Errors())
        ' <U> has a rule but nothing reaches it from the start symbol, and that is logged only as
        ' a warning.
        Assert.Contains(Builder.Log, Function(E) E.Kind = Builder.LogKind.Warning And E.Message.Contains("<U>"))
        Assert.Equal(Builder.BuildStage.GrammarError, Builder.Stage)

        ' A second analysis replaces the earlier log entries, so Errors() holds only this run's
        ' messages.
        Assert.False(Builder.AnalyzeGrammar("<S> ::= a"))
        Assert.Equal({"The grammar has no ""Start Symbol"". @0"}, Errors())
        Assert.False(Builder.AnalyzeGrammar("""Start Symbol"" = <X>" & vbLf & "<S> ::= a"))
        Assert.Equal("The start symbol <X> has no rules. @0", Errors()(0))

        ' A terminal's expression is placed at its definition, not at its first use.
        Assert.False(Builder.AnalyzeGrammar("""Start Symbol"" = <S>" & vbLf & "<S> ::= Num" & vbLf & "Num = {Digitz}+"))
        Assert.Equal({"The set {Digitz} is used but not defined. @3"}, Errors())
    End Sub

    <Fact>
    Public Sub LALRStatesOfASmallGrammar()
        ' Rule 0 is the parenthesised alternative and rule 1 is x, as the Reduce targets below
        ' show. Six states result, and state 3 accepts on EOF.
        Assert.True(Builder.AnalyzeGrammar("""Start Symbol"" = <S>" & vbLf & "<S> ::= '(' <S> ')' | x"))
        Assert.True(Builder.CreateLALR())
        ' Renders one state's actions as "Symbol:KindTarget", for example "'(':Shift1".
        Dim Show = Function(S As Builder.LRState) String.Join(" ", S.Actions.Select(Function(A) A.Symbol.ToString() & ":" & A.Kind.ToString() & A.Target))
        Assert.Equal({"'(':Shift1 x:Shift2 <S>:Goto3", "'(':Shift1 x:Shift2 <S>:Goto4", "EOF:Reduce1 ')':Reduce1", _
                      "EOF:Accept0", "')':Shift5", "EOF:Reduce0 ')':Reduce0"}, Builder.LALRStates.Select(Show))
    End Sub

    <Fact>
    Public Sub LALRConflictsAreLoggedWithStateAndSymbol()
        Assert.True(Builder.AnalyzeGrammar("""Start Symbol"" = <E>" & vbLf & "<E> ::= <E> '+' <E> | n"))
        ' "<E> '+' <E>" is ambiguous, so the LALR step fails with a shift-reduce conflict.
        Assert.False(Builder.CreateLALR())
        ' Run again, the step replaces its own entries.
        Assert.False(Builder.CreateLALR())
        Assert.StartsWith("Shift-Reduce conflict in state 4 on '+'", Errors().Single())
        Assert.Equal(Builder.BuildStage.LALRError, Builder.Stage)

        ' <A> and <B> both reduce the same single x with EOF as lookahead, which gives a
        ' reduce-reduce conflict naming both rules.
        Assert.True(Builder.AnalyzeGrammar("""Start Symbol"" = <S>" & vbLf & "<S> ::= <A> | <B>" & vbLf & "<A> ::= x" & vbLf & "<B> ::= x"))
        Assert.False(Builder.CreateLALR())
        Assert.Equal("Reduce-Reduce conflict in state 1 on EOF between rules <A> ::= x and <B> ::= x @0", Errors().Single())
    End Sub

    <Fact>
    Public Sub DFAMatchesLongestAndLetsALiteralWin()
        Assert.True(Build(Expressions), String.Join(vbLf, Errors()))
        ' "let" fits both the literal let and Id, and the literal wins. "letter" is read whole as
        ' Id, not as let followed by the rest, because the longest match wins. "LET" still reads
        ' as let, since matching is case-insensitive unless the grammar says otherwise. The final
        ' EOF token has empty text.
        Dim Tokens = From S In Parse("let + letter * 12.5 + LET") Where S.Kind = Builder.ParseEvent.TokenRead Select S.Symbol.ToString() & "=" & S.Text
        Assert.Equal({"let=let", "'+'=+", "Id=letter", "'*'=*", "Number=12.5", "'+'=+", "let=LET", "EOF="}, Tokens)
        Assert.NotEmpty(Builder.CharSets)

        ' A run of words that names a terminal is that terminal.
        Assert.True(Build("""Start Symbol"" = <S>" & vbLf & "Hex Number = '&H' {Digit}+" & vbLf & "<S> ::= Hex Number"))
        ' The rule refers to the two-word terminal "Hex Number" by its whole name.
        Assert.Equal(Builder.ParseEvent.Accept, Parse("&H12").Last().Kind)
    End Sub

    <Fact>
    Public Sub DFAErrorsForTiesEmptyMatchesAndCase()
        ' A and B share the same expression, so one DFA state accepts both and neither is a
        ' literal that could win.
        Assert.True(Builder.AnalyzeGrammar("""Start Symbol"" = <S>" & vbLf & "A = {Letter}+" & vbLf & "B = {Letter}+" & vbLf & "<S> ::= A B"))
        Assert.True(Builder.CreateLALR())
        Assert.False(Builder.CreateDFA())
        Assert.StartsWith("DFA state 2 accepts both A and B", Errors().Single())

        ' CreateDFA is called right after analysis here, and the empty-match check fails with the
        ' line of A's definition.
        Assert.True(Builder.AnalyzeGrammar("""Start Symbol"" = <S>" & vbLf & "A = {Digit}*" & vbLf & "<S> ::= A"))
        Assert.False(Builder.CreateDFA())
        Assert.Equal("The terminal A matches empty text. @2", Errors().Single())
        Assert.Equal(Builder.BuildStage.DFAError, Builder.Stage)

        ' The default Whitespace is no literal: it ties with another terminal, and a literal wins.
        Assert.True(Builder.AnalyzeGrammar("""Start Symbol"" = <S>" & vbLf & "NewLine = {CR}{LF} | {LF}" & vbLf & "<S> ::= a NewLine b"))
        ' Both Whitespace and NewLine match a lone line feed, and neither is a literal, so the tie
        ' is an error.
        Assert.False(Builder.CreateDFA())
        Assert.Contains("DFA state 2 accepts both Whitespace and NewLine. @2", Errors())
        ' The literal ' ' ties with Whitespace on a single space and wins, so the space between a
        ' and b reads as that terminal.
        Assert.True(Build("""Start Symbol"" = <S>" & vbLf & "<S> ::= a ' ' b"))
        Assert.Equal(Builder.ParseEvent.Accept, Parse("a b").Last().Kind)

        ' With "Case Sensitive" set to True, "LET" no longer fits the literal let and the parse
        ' ends in a lexical error.
        Assert.True(Build("""Start Symbol"" = <S>" & vbLf & """Case Sensitive"" = True" & vbLf & "<S> ::= let"))
        Assert.Equal(Builder.ParseEvent.LexicalError, Parse("LET").Last().Kind)
    End Sub

    <Fact>
    Public Sub TestParseAcceptsSkipsCommentsAndReportsErrors()
        Assert.True(Build(Expressions))
        Dim Accepted = Parse("a + // note" & vbLf & "2 * (b)")
        Assert.Equal(Builder.ParseEvent.Accept, Accepted.Last().Kind)
        Assert.Contains(Accepted, Function(S) S.Kind = Builder.ParseEvent.Reduce AndAlso S.Describe() = "<Exp> ::= <Exp> '+' <Term>")

        Dim Wrong = Parse("a + * b")
        ' Columns count from 1, and "a + " puts '*' at column 5. The message gives the symbol and
        ' then the text read, followed by the terminals that may follow '+'.
        Assert.Equal("Line 1, column 5: '*' '*'; expected Id Number '(' let", Wrong.Last().Describe())
        Dim Lexical = Parse("a +" & vbLf & " #")
        Assert.Equal("Line 2, column 2: '#'", Lexical.Last().Describe())
    End Sub

End Class
