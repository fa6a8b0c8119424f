Imports System.Text.RegularExpressions

''' <summary>
''' The builder's own logic: the grammar's parameters, sets, symbols and rules, the tables built
''' from them, and the log of each step.
''' </summary>
Public Module Builder

#Region " Types "

    ''' <summary>
    ''' A parameter of the grammar, such as "Start Symbol".
    ''' </summary>
    Public Class Parameter
        ''' <summary>
        ''' The name as written between the double quotes of its definition. GetParameter matches it
        ''' ignoring case, and where two parameters share a name the first one wins.
        ''' </summary>
        Public Name As String
        ''' <summary>
        ''' The text after '=', trimmed. One pair of surrounding single quotes is removed and each
        ''' doubled quote inside becomes one, so 'It''s' is stored as It's.
        ''' </summary>
        Public Value As String
    End Class

    ''' <summary>
    ''' The order matters: AnalyzeGrammar takes the comment terminals as those with Kind &gt;=
    ''' CommentLine, so the three comment kinds must stay last.
    ''' </summary>
    Public Enum SymbolKind
        Nonterminal
        Terminal
        Noise
        [End]
        [Error]
        CommentLine
        CommentStart
        CommentEnd
    End Enum

    Public Class Symbol
        ''' <summary>
        ''' The symbol's position in Symbols, set once AnalyzeGrammar has built the whole list; EOF
        ''' is 0, Error 1 and Whitespace 2.
        ''' </summary>
        Public Index As Integer
        Public Name As String
        Public Kind As SymbolKind
        ''' <summary>The terminal's regular expression, as written; a literal's text.</summary>
        Public Pattern As String
        ''' <summary>A literal, or a terminal whose expression is fixed text.</summary>
        Public IsLiteral As Boolean
        ''' <summary>
        ''' For a defined terminal, the line of its definition; otherwise the first line that uses
        ''' the symbol. It is 0 for EOF, Error, and a Whitespace that nothing defines or uses.
        ''' </summary>
        Public Line As Integer

        ''' <summary>
        ''' A nonterminal as &lt;Name&gt;; a terminal by its name, quoted where it is not a plain word.
        ''' </summary>
        Public Overrides Function ToString() As String
            ' Examples: Expr gives <Expr>; "Comment Line" stays bare because its words are joined
            ' by single spaces; "+" gives '+' and "it's" gives 'it''s'. The result reads back in
            ' the grammar's own notation.
            If Kind = SymbolKind.Nonterminal Then Return "<" & Name & ">"
            If Regex.IsMatch(Name, "^[A-Za-z0-9_.\-]+( [A-Za-z0-9_.\-]+)*$") Then Return Name
            Return "'" & Name.Replace("'", "''") & "'"
        End Function
    End Class

    Public Class Rule
        ''' <summary>
        ''' The rule's position in Rules, which follows the order in which the alternatives appear
        ''' in the grammar.
        ''' </summary>
        Public Index As Integer
        Public Head As Symbol
        ''' <summary>
        ''' Empty for an alternative that has no symbols.
        ''' </summary>
        Public Body As New List(Of Symbol)

        Public Overrides Function ToString() As String
            ' Example: "<Expr> ::= <Expr> '+' <Term>". An empty body gives just "<A> ::=".
            Dim Text As String = Head.ToString() & " ::="
            For Each Item As Symbol In Body
                Text &= " " & Item.ToString()
            Next
            Return Text
        End Function
    End Class

    ''' <summary>
    ''' FinishStep fails a step only on Error entries. Warnings are logged but do not stop the
    ''' build.
    ''' </summary>
    Public Enum LogKind
        [Error]
        Warning
        Details
        Success
    End Enum

    ''' <summary>
    ''' The order matters: BeginStep drops the entries of its own section and of every later one. A
    ''' section must therefore come after the sections whose steps it depends on.
    ''' </summary>
    Public Enum LogSection
        Grammar
        LALR
        DFA
        Test
    End Enum

    Public Class LogEntry
        Public Kind As LogKind
        Public Section As LogSection
        Public Message As String
        ''' <summary>The grammar's line, from 1; 0 where there is none.</summary>
        Public Line As Integer
    End Class

    ''' <summary>
    ''' How far the build has come: each step needs the one before it.
    ''' </summary>
    Public Enum BuildStage
        ''' <summary>
        ''' None after Clear. AnalyzeGrammar sets GrammarError or GrammarReady, and CreateDFA sets
        ''' DFAError or Complete; both do this through FinishStep.
        ''' </summary>
        None
        GrammarError
        GrammarReady
        LALRError
        LALRReady
        DFAError
        Complete
    End Enum

#End Region

#Region " Data "

    ''' <summary>
    ''' Held in the order the grammar defines them.
    ''' </summary>
    Public Parameters As New List(Of Parameter)
    ''' <summary>
    ''' Built by AnalyzeGrammar. Each symbol's Index equals its position in this list.
    ''' </summary>
    Public Symbols As New List(Of Symbol)
    Public Rules As New List(Of Rule)
    ''' <summary>
    ''' Shared by every step. BeginStep removes a step's earlier entries, and AnalyzeGrammar starts
    ''' from an empty log because it calls Clear.
    ''' </summary>
    Public Log As New List(Of LogEntry)
    Public Stage As BuildStage = BuildStage.None

    ''' <summary>
    ''' The character sets the grammar defines, by name, as written.
    ''' </summary>
    Private m_SetText As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Evaluated sets by name: the grammar's sets, predefined ones, and unknown names (stored as
    ''' empty sets). Because unknown names are cached, each is logged only once. Codes such as {#65}
    ''' are built fresh on each use and are not stored here.
    ''' </summary>
    Private m_SetCache As New Dictionary(Of String, CharSet)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' The definition line of each grammar set. Errors found while evaluating the set are logged at
    ''' this line.
    ''' </summary>
    Private m_SetLines As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' The value of a parameter, or "" where the grammar does not set it.
    ''' </summary>
    Public Function GetParameter(ByVal Name As String) As String
        ' A linear search. The first match wins, and names compare ignoring case.
        For Each Item As Parameter In Parameters
            If String.Equals(Item.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return Item.Value
        Next
        Return ""
    End Function

    Public ReadOnly Property CaseSensitive() As Boolean
        Get
            ' Only the text True, in any case, turns this on. A missing parameter gives "", so the
            ' grammar is case-insensitive by default. RegExpReader reads this value, so Parameters
            ' must be filled before any expression is read.
            Return GetParameter("Case Sensitive").Equals("True", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    Public Sub AddLog(ByVal Kind As LogKind, ByVal Section As LogSection, ByVal Message As String, Optional ByVal Line As Integer = 0)
        Log.Add(New LogEntry With {.Kind = Kind, .Section = Section, .Message = Message, .Line = Line})
    End Sub

    ''' <summary>
    ''' Empties the grammar, the tables and the log.
    ''' </summary>
    Public Sub Clear()
        Parameters.Clear()
        Symbols.Clear()
        Rules.Clear()
        Log.Clear()
        m_SetText.Clear()
        m_SetCache.Clear()
        m_SetLines.Clear()
        ' Without this, tables built from the previous grammar would stay next to the new symbols.
        ClearTables()
        Stage = BuildStage.None
    End Sub

    ''' <summary>
    ''' Empties the LALR and DFA tables.
    ''' </summary>
    Public Sub ClearTables()
        LALRStates.Clear()
        DFAStates.Clear()
        CharSets.Clear()
    End Sub

    ''' <summary>
    ''' Begins a step: drops the log entries that earlier runs of it, and of the steps after it,
    ''' left.
    ''' </summary>
    ''' <returns>The log's length, for FinishStep.</returns>
    Private Function BeginStep(ByVal Section As LogSection) As Integer
        ' Sections compare by their enum order. BeginStep(DFA) therefore also drops Test entries
        ' but keeps Grammar and LALR ones. The count it returns marks where this run's entries
        ' begin.
        Log.RemoveAll(Function(E) E.Section >= Section)
        Return Log.Count
    End Function

    ''' <summary>
    ''' Ends a step: it fails where the log has gained an error since it began, else it logs its
    ''' success.
    ''' </summary>
    ''' <param name="Errors">The log's length when the step began.</param>
    Private Function FinishStep(ByVal Errors As Integer, ByVal Failed As BuildStage, ByVal Ready As BuildStage, ByVal Section As LogSection, ByVal Message As String) As Boolean
        ' Only entries added since the step began are checked, whatever their section.
        ' RegExpReader logs under Grammar while CreateDFA runs, and those errors still fail the
        ' DFA step.
        If Log.Skip(Errors).Any(Function(E) E.Kind = LogKind.Error) Then
            Stage = Failed
            Return False
        End If
        AddLog(LogKind.Success, Section, Message)
        Stage = Ready
        Return True
    End Function

    ''' <summary>
    ''' Only checks whether both are nonterminals. A search for any other kind therefore matches
    ''' terminals, noise, comments, EOF or Error by name, ignoring case, and the first one in
    ''' Symbols order wins.
    ''' </summary>
    Private Function FindSymbol(ByVal Name As String, ByVal Kind As SymbolKind) As Symbol
        For Each Item As Symbol In Symbols
            If (Item.Kind = SymbolKind.Nonterminal) = (Kind = SymbolKind.Nonterminal) AndAlso _
                String.Equals(Item.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return Item
        Next
        Return Nothing
    End Function

#End Region

#Region " Step 1: analyse the grammar "

    ''' <summary>
    ''' Removes comments, keeping the line breaks; quotes and brackets hide a '!'.
    ''' </summary>
    Private Function StripComments(ByVal Text As String) As String
        Dim Result As New System.Text.StringBuilder
        Dim Index As Integer = 0
        ' The character that will close the quote or bracket now open; Nothing (character 0) while
        ' none is open.
        Dim Closer As Char = Nothing
        Do While Index < Text.Length
            Dim C As Char = Text(Index)
            ' A line break closes any open quote or bracket, so an unclosed quote hides '!' only
            ' until the end of its line.
            If C = vbLf Or C = vbCr Then
                Closer = Nothing
                Result.Append(C)
            ElseIf Closer <> Nothing Then
                If C = Closer Then Closer = Nothing
                Result.Append(C)
            ElseIf C = "!"c AndAlso Index + 1 < Text.Length AndAlso Text(Index + 1) = "*"c Then
                Dim Finish As Integer = Text.IndexOf("*!", Index + 2)
                ' When no "*!" follows, Finish = Length - 2 makes the skipped span reach the last
                ' character.
                If Finish = -1 Then Finish = Text.Length - 2
                For Each Skipped As Char In Text.Substring(Index, Finish + 2 - Index)
                    If Skipped = vbLf Then Result.Append(vbLf)
                Next
                ' Trace for "a!*x*!b": '!' is at 1 and Finish is 4, so "!*x*!" is skipped. Index
                ' becomes 5, then 6 after the increment below, which is 'b'.
                Index = Finish + 1
            ElseIf C = "!"c Then
                ' The loop stops just before the line break, so the increment below lands on the
                ' break and the next pass appends it.
                Do While Index + 1 < Text.Length AndAlso Text(Index + 1) <> vbLf AndAlso Text(Index + 1) <> vbCr
                    Index += 1
                Loop
            Else
                ' Only quotes, '[' and '{' open a span that hides '!'.
                Select Case C
                    Case "'"c, """"c : Closer = C
                    Case "["c : Closer = "]"c
                    Case "{"c : Closer = "}"c
                End Select
                Result.Append(C)
            End If
            Index += 1
        Loop
        Return Result.ToString()
    End Function

    ''' <summary>
    ''' Splits the rule alternatives of a definition at each '|' outside quotes.
    ''' </summary>
    Private Function SplitTokens(ByVal Text As String) As List(Of String)
        ' Tokens, in order of preference: <nonterminal>, a single-quoted terminal with doubled
        ' quotes, {set}, [chars], double-quoted text, a run of word characters, else one non-blank
        ' character. '|', '+' and a spaced '-' come back as tokens of their own, while "a-b" is
        ' one token. Example: "<A> 'x' | b c" gives <A>, 'x', |, b, c.
        Return (From M As Match In Regex.Matches(Text, "<[^>]*>|'(?:[^']|'')*'|\{[^}]*\}|\[[^\]]*\]|""[^""]*""|[A-Za-z0-9_.\-]+|\S") _
                Select M.Value).ToList()
    End Function

    ''' <summary>
    ''' Reads the text into parameters, sets, symbols and rules (step 1).
    ''' </summary>
    ''' <returns>False when the grammar has an error.</returns>
    Public Function AnalyzeGrammar(ByVal Text As String) As Boolean
        ' Clear also empties the log, which is why FinishStep at the end can count from 0.
        Clear()
        Dim Definitions As New List(Of KeyValuePair(Of Integer, String))
        ' StripComments keeps every line break, so after CR and CRLF are made LF the split lines
        ' keep the source's line numbers.
        Dim Lines() As String = StripComments(Text).Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
        For Index As Integer = 0 To Lines.Length - 1
            Dim Line As String = Lines(Index).Trim()
            If Line = "" Then Continue For
            ' A line that begins with '|', '+' or '-' continues the definition above it and keeps
            ' that definition's first line number. Such a line with no definition before it starts
            ' one of its own.
            If Definitions.Count > 0 AndAlso "|+-".Contains(Line(0)) Then
                Dim Last As KeyValuePair(Of Integer, String) = Definitions(Definitions.Count - 1)
                Definitions(Definitions.Count - 1) = New KeyValuePair(Of Integer, String)(Last.Key, Last.Value & " " & Line)
            Else
                ' Index + 1 because logged lines count from 1.
                Definitions.Add(New KeyValuePair(Of Integer, String)(Index + 1, Line))
            End If
        Next

        ' First pass: every definition's form, so that a rule can name a terminal defined below it.
        Dim TerminalDefs As New Dictionary(Of String, KeyValuePair(Of Integer, String))(StringComparer.OrdinalIgnoreCase)
        ' Kept parallel to Definitions, so the second pass finds each definition's match by the
        ' same index.
        Dim Forms As New List(Of Match)
        ' Forms: "Name" = value is a parameter, {Name} = value a set, <Name> ::= value a rule, and
        ' words separated by single spaces = value a terminal. The value group is everything after
        ' '=' or '::='.
        Dim Form As New Regex("^(?:""(?<param>[^""]*)""\s*=(?<value>.*)|\{(?<set>[^}]*)\}\s*=(?<value>.*)|<(?<rule>[^>]*)>\s*::=(?<value>.*)|(?<term>[A-Za-z0-9_.\-]+(?: [A-Za-z0-9_.\-]+)*)\s*=(?<value>.*))$")
        For Each Definition As KeyValuePair(Of Integer, String) In Definitions
            Dim M As Match = Form.Match(Definition.Value)
            Forms.Add(M)
            If Not M.Success Then
                AddLog(LogKind.Error, LogSection.Grammar, "This line does not fit any kind of definition: " & Definition.Value, Definition.Key)
            ElseIf M.Groups("set").Success Then
                ' Sets and terminals are recorded in this first pass. On a duplicate, the first
                ' definition is kept and the second is logged as an error.
                If m_SetText.ContainsKey(M.Groups("set").Value) Then
                    AddLog(LogKind.Error, LogSection.Grammar, "The set {" & M.Groups("set").Value & "} is defined twice.", Definition.Key)
                Else
                    m_SetText.Add(M.Groups("set").Value, M.Groups("value").Value)
                    m_SetLines.Add(M.Groups("set").Value, Definition.Key)
                End If
            ElseIf M.Groups("term").Success Then
                If TerminalDefs.ContainsKey(M.Groups("term").Value) Then
                    AddLog(LogKind.Error, LogSection.Grammar, "The terminal " & M.Groups("term").Value & " is defined twice.", Definition.Key)
                Else
                    TerminalDefs.Add(M.Groups("term").Value, New KeyValuePair(Of Integer, String)(Definition.Key, M.Groups("value").Value.Trim()))
                End If
            End If
        Next

        ' Second pass: the symbols in order of first appearance, and the rules.
        Dim Terminals As New List(Of Symbol)
        Dim Nonterminals As New List(Of Symbol)
        Dim HasRules As New HashSet(Of Symbol)
        Dim UsedAt As New Dictionary(Of Symbol, Integer)
        ' Creates a terminal on its first mention. A defined terminal takes its definition's
        ' pattern and line. An undefined one becomes a literal whose pattern is its own name
        ' quoted, so it's gives 'it''s'.
        Dim GetTerminal = Function(Name As String, Line As Integer) As Symbol
                              Dim Found As Symbol = Terminals.Find(Function(S) String.Equals(S.Name, Name, StringComparison.OrdinalIgnoreCase))
                              If Found Is Nothing Then
                                  Found = New Symbol With {.Name = Name, .Kind = SymbolKind.Terminal, .Line = Line}
                                  If TerminalDefs.ContainsKey(Name) Then
                                      Found.Pattern = TerminalDefs(Name).Value
                                      Found.Line = TerminalDefs(Name).Key
                                  Else
                                      Found.Pattern = "'" & Name.Replace("'", "''") & "'"
                                      Found.IsLiteral = True
                                  End If
                                  Terminals.Add(Found)
                              End If
                              Return Found
                          End Function
        Dim GetNonterminal = Function(Name As String, Line As Integer) As Symbol
                                 Dim Found As Symbol = Nonterminals.Find(Function(S) String.Equals(S.Name, Name, StringComparison.OrdinalIgnoreCase))
                                 If Found Is Nothing Then
                                     Found = New Symbol With {.Name = Name, .Kind = SymbolKind.Nonterminal, .Line = Line}
                                     Nonterminals.Add(Found)
                                 End If
                                 ' Records the first line for every nonterminal, so the "has no
                                 ' rules" error below always finds an entry.
                                 If Not UsedAt.ContainsKey(Found) Then UsedAt.Add(Found, Line)
                                 Return Found
                             End Function
        Dim RuleList As New List(Of Rule)

        For Index As Integer = 0 To Definitions.Count - 1
            Dim M As Match = Forms(Index)
            Dim Line As Integer = Definitions(Index).Key
            If Not M.Success Then Continue For
            Dim Value As String = M.Groups("value").Value.Trim()
            If M.Groups("param").Success Then
                ' A value counts as quoted only if it both begins and ends with a single quote;
                ' otherwise it stays as written.
                If Value.Length >= 2 AndAlso Value.StartsWith("'") AndAlso Value.EndsWith("'") Then
                    Value = Value.Substring(1, Value.Length - 2).Replace("''", "'")
                End If
                Parameters.Add(New Parameter With {.Name = M.Groups("param").Value, .Value = Value})
            ElseIf M.Groups("term").Success Then
                ' Creating defined terminals here, in definition order, makes the order of first
                ' appearance cover definitions as well as uses.
                GetTerminal(M.Groups("term").Value, Line)
            ElseIf M.Groups("rule").Success Then
                Dim Head As Symbol = GetNonterminal(M.Groups("rule").Value, Line)
                HasRules.Add(Head)
                Dim Current As New Rule With {.Head = Head}
                RuleList.Add(Current)
                Dim Tokens As List(Of String) = SplitTokens(Value)
                Dim Position As Integer = 0
                Do While Position < Tokens.Count
                    Dim Token As String = Tokens(Position)
                    If Token = "|" Then
                        ' Each '|' starts a fresh rule with the same head. An alternative with no
                        ' symbols gives a rule with an empty body.
                        Current = New Rule With {.Head = Head}
                        RuleList.Add(Current)
                    ElseIf Token.StartsWith("<") Then
                        Current.Body.Add(GetNonterminal(Token.Substring(1, Token.Length - 2), Line))
                    ElseIf Token.StartsWith("'") And Token.Length >= 2 Then
                        Current.Body.Add(GetTerminal(Token.Substring(1, Token.Length - 2).Replace("''", "'"), Line))
                    Else
                        ' The longest run of words that names a defined terminal is that terminal.
                        Dim Words As Integer = 1
                        ' Example: with "Comment Line" defined and tokens Comment, Line, x, Count
                        ' 2 joins "Comment Line", which is defined, so Words = 2. Count 3 gives
                        ' "Comment Line x", which is not defined. The loop stops at the first
                        ' non-word token. If nothing matches, Words stays 1.
                        For Count As Integer = 2 To Tokens.Count - Position
                            If Not Regex.IsMatch(Tokens(Position + Count - 1), "^[A-Za-z0-9_.\-]+$") Then Exit For
                            If TerminalDefs.ContainsKey(String.Join(" ", Tokens.GetRange(Position, Count))) Then Words = Count
                        Next
                        Current.Body.Add(GetTerminal(String.Join(" ", Tokens.GetRange(Position, Words)), Line))
                        ' Skips the extra words; the increment below moves past the first one.
                        Position += Words - 1
                    End If
                    Position += 1
                Loop
            End If
        Next

        ' Whitespace is noise, and is {Whitespace}+ where the grammar does not define it.
        Dim Space As Symbol = GetTerminal("Whitespace", 0)
        If Not TerminalDefs.ContainsKey("Whitespace") Then
            Space.Pattern = "{Whitespace}+"
            Space.IsLiteral = False
        End If
        For Each Item As Symbol In Terminals
            ' Names compare ignoring case. The kind decides where each terminal is placed in
            ' Symbols.
            Select Case Item.Name.ToLowerInvariant()
                Case "whitespace" : Item.Kind = SymbolKind.Noise
                Case "comment line" : Item.Kind = SymbolKind.CommentLine
                Case "comment start" : Item.Kind = SymbolKind.CommentStart
                Case "comment end" : Item.Kind = SymbolKind.CommentEnd
            End Select
        Next

        ' Symbols order: EOF 0, Error 1, Whitespace 2, then comment terminals, ordinary terminals
        ' and nonterminals, each group in order of first appearance. Whitespace is also in
        ' Terminals, but its kind is Noise, so neither filter below adds it a second time.
        Symbols.Add(New Symbol With {.Name = "EOF", .Kind = SymbolKind.End})
        Symbols.Add(New Symbol With {.Name = "Error", .Kind = SymbolKind.Error})
        Symbols.Add(Space)
        Symbols.AddRange(Terminals.Where(Function(S) S.Kind >= SymbolKind.CommentLine))
        Symbols.AddRange(Terminals.Where(Function(S) S.Kind = SymbolKind.Terminal))
        Symbols.AddRange(Nonterminals)
        For Index As Integer = 0 To Symbols.Count - 1
            Symbols(Index).Index = Index
        Next
        For Index As Integer = 0 To RuleList.Count - 1
            RuleList(Index).Index = Index
        Next
        Rules.AddRange(RuleList)

        ' The terminals' expressions: an undefined set is reported here, at the line that uses it.
        For Each Item As Symbol In Terminals
            ' Reading each expression into a throwaway automaton logs syntax errors and unknown
            ' sets now, at the terminal's line. An expression that is plain quoted text, such as
            ' 'if', also marks the terminal as a literal.
            Dim Reader As New RegExpReader(Item.Pattern, Item.Line)
            If Reader.Read() IsNot Nothing Then Item.IsLiteral = Item.IsLiteral Or Reader.Fixed
        Next
        For Each Name As String In m_SetText.Keys.ToList()
            GetSet(Name, 0)
        Next

        ' The start symbol, and the nonterminals it needs and reaches.
        Dim StartName As String = GetParameter("Start Symbol").Trim()
        Dim Start As Symbol = Nothing
        If StartName = "" Then
            AddLog(LogKind.Error, LogSection.Grammar, "The grammar has no ""Start Symbol"".")
        Else
            ' The parameter is written with angle brackets, such as <Program>, and compared
            ' ignoring case.
            Start = Nonterminals.Find(Function(S) String.Equals("<" & S.Name & ">", StartName, StringComparison.OrdinalIgnoreCase))
            If Start Is Nothing OrElse Not HasRules.Contains(Start) Then
                AddLog(LogKind.Error, LogSection.Grammar, "The start symbol " & StartName & " has no rules.")
                Start = Nothing
            End If
        End If
        For Each Item As Symbol In Nonterminals
            ' The start symbol is skipped here because a start without rules already has its own
            ' error above.
            If Not HasRules.Contains(Item) AndAlso Item IsNot Start AndAlso Not ("<" & Item.Name & ">").Equals(StartName, StringComparison.OrdinalIgnoreCase) Then
                AddLog(LogKind.Error, LogSection.Grammar, "The nonterminal " & Item.ToString() & " is used but has no rules.", UsedAt(Item))
            End If
        Next
        If Start IsNot Nothing Then
            ' A depth-first walk over rule bodies. Reached.Add returns False for a symbol already
            ' seen, so each nonterminal is pushed once.
            Dim Reached As New HashSet(Of Symbol) From {Start}
            Dim Work As New Stack(Of Symbol)(Reached)
            Do While Work.Count > 0
                Dim Head As Symbol = Work.Pop()
                For Each R As Rule In Rules.Where(Function(X) X.Head Is Head)
                    For Each Item As Symbol In R.Body
                        If Item.Kind = SymbolKind.Nonterminal AndAlso Reached.Add(Item) Then Work.Push(Item)
                    Next
                Next
            Loop
            For Each Item As Symbol In Nonterminals.Where(Function(S) Not Reached.Contains(S))
                AddLog(LogKind.Warning, LogSection.Grammar, "The start symbol never reaches " & Item.ToString() & ".", Item.Line)
            Next
        End If

        ' A count of 0 covers the whole log, which Clear emptied at the start, so any error logged
        ' above fails the step.
        Return FinishStep(0, BuildStage.GrammarError, BuildStage.GrammarReady, LogSection.Grammar, _
                          "The grammar was analyzed: " & Symbols.Count & " symbols, " & Rules.Count & " rules.")
    End Function

#End Region

#Region " Character sets "

    ''' <summary>
    ''' The characters of a predefined set's name, or Nothing.
    ''' </summary>
    Private Function PredefinedSet(ByVal Name As String) As CharSet
        ' Names match ignoring case, and each call builds a new set. Alphanumeric is built by
        ' calling this function for Letter and Digit.
        Select Case Name.ToLowerInvariant()
            Case "ht" : Return New CharSet(9, 9)
            Case "lf" : Return New CharSet(10, 10)
            Case "vt" : Return New CharSet(11, 11)
            Case "ff" : Return New CharSet(12, 12)
            Case "cr" : Return New CharSet(13, 13)
            Case "space" : Return New CharSet(32, 32)
            Case "nbsp" : Return New CharSet(160, 160)
            Case "digit", "number" : Return New CharSet(48, 57)
            Case "letter" : Return New CharSet(65, 90).Union(New CharSet(97, 122))
            Case "alphanumeric" : Return PredefinedSet("Letter").Union(PredefinedSet("Digit"))
            Case "printable" : Return New CharSet(32, 126).Union(New CharSet(160, 160))
            Case "whitespace" : Return New CharSet(9, 13).Union(New CharSet(32, 32)).Union(New CharSet(160, 160))
            Case "letter extended" : Return New CharSet(192, 255).Difference(New CharSet(215, 215)).Difference(New CharSet(247, 247))
            Case "printable extended" : Return New CharSet(161, 255)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' The set that <c>{Name}</c> stands for: a code, one of the grammar's sets or a predefined
    ''' one. An unknown name is logged at the line that uses it, and gives an empty set.
    ''' </summary>
    Friend Function GetSet(ByVal Name As String, ByVal Line As Integer) As CharSet
        ' {#n} is a decimal code and {&n} a hexadecimal one, so {#65} and {&41} give the same
        ' one-character set. Text that fails to parse falls through to the name lookups below.
        If Name.StartsWith("#") Then
            Dim Code As Integer
            If Integer.TryParse(Name.Substring(1), Code) Then Return New CharSet(Code, Code)
        ElseIf Name.StartsWith("&") Then
            Dim Code As Integer
            If Integer.TryParse(Name.Substring(1), Globalization.NumberStyles.HexNumber, Nothing, Code) Then Return New CharSet(Code, Code)
        End If
        If m_SetCache.ContainsKey(Name) Then Return m_SetCache(Name)
        If m_SetText.ContainsKey(Name) Then
            ' Entered first as empty, so a set that names itself ends.
            m_SetCache(Name) = New CharSet()
            ' EvaluateSet replaces the placeholder. For {A} = {A} + [x], the inner {A} finds the
            ' empty placeholder, so {A} becomes just the set of [x].
            m_SetCache(Name) = EvaluateSet(m_SetText(Name), m_SetLines(Name))
            Return m_SetCache(Name)
        End If
        Dim Result As CharSet = PredefinedSet(Name)
        If Result Is Nothing Then
            ' An unknown name is logged at the line that uses it. Its empty result is cached
            ' below, so later uses of the same name are not logged again.
            AddLog(LogKind.Error, LogSection.Grammar, "The set {" & Name & "} is used but not defined.", Line)
            Result = New CharSet()
        End If
        m_SetCache(Name) = Result
        Return Result
    End Function

    ''' <summary>
    ''' Evaluates a set expression: items joined left to right by '+' and '-'.
    ''' </summary>
    Private Function EvaluateSet(ByVal Text As String, ByVal Line As Integer) As CharSet
        ' Evaluation starts from an empty set, so the first item is added to it. Example:
        ' "{Letter} + [_] - [x]" gives letters and underscore without x.
        Dim Result As New CharSet()
        ' The operator stays in force until the next one, so in "[a] - [b] [c]" both [b] and [c]
        ' are removed.
        Dim Operation As String = "+"
        For Each Token As String In SplitTokens(Text)
            Dim Item As CharSet = Nothing
            If Token = "+" Or Token = "-" Then
                Operation = Token
            ElseIf Token.StartsWith("[") Then
                ' The text between the brackets is passed to CharSet.FromText.
                Item = CharSet.FromText(Token.Substring(1, Token.Length - 2))
            ElseIf Token.StartsWith("{") Then
                Item = GetSet(Token.Substring(1, Token.Length - 2), Line)
            Else
                ' The bad token is logged and leaves Item as Nothing, so it is skipped and the
                ' rest of the expression is still evaluated.
                AddLog(LogKind.Error, LogSection.Grammar, "A set expression cannot hold " & Token, Line)
            End If
            If Item IsNot Nothing Then Result = If(Operation = "+", Result.Union(Item), Result.Difference(Item))
        Next
        Return Result
    End Function

#End Region

End Module
