''' <summary>
''' The main window's start, its state panel and the Find dialog, as a user meets them.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private m_Main As BuilderUIMainForm

    Public Sub New()
        m_Main = New BuilderUIMainForm
        m_Main.Show()
        ' Pending window messages are handled before the test begins, so the window has shown and
        ' laid itself out.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Main.Close()
        m_Main.Dispose()
    End Sub

    <Fact>
    Public Sub StatePanelLaysOutAsDesignedAndFollowsTheWidth()
        ' The designer's sizes, undone from the font scaling that the window applies at start.
        With m_Main.ltStateWizard
            ' Undocking lets the panel take the designer's size directly. With a 2-pixel margin
            ' and 8-pixel gaps, the icon cell is at 2 and the title at 50 (2 + 40 + 8). The
            ' continue cell is at 639 (745 − 2 − 104), the title width is 581 (639 − 8 − 50), and
            ' the status row is at 46 (2 + 42 + 2).
            .Dock = DockStyle.None
            m_Main.btnContinue.Size = New Size(90, 36)
            .Size = New Size(745, 72)
        End With
        Assert.Equal(New Rectangle(2, 2, 40, 42), m_Main.TorrolinLayoutCell3.Bounds)
        Assert.Equal(New Rectangle(50, 2, 581, 20), m_Main.cellTitle.Bounds)
        Assert.Equal(New Rectangle(50, 24, 581, 20), m_Main.cellDescription.Bounds)
        Assert.Equal(New Rectangle(639, 2, 104, 42), m_Main.cellContinue.Bounds)
        Assert.Equal(New Rectangle(2, 46, 741, 24), m_Main.cellStatus.Bounds)
        ' The 90 by 36 button is centred in its 104 by 42 cell: (104 − 90) / 2 = 7 and (42 − 36) /
        ' 2 = 3.
        Assert.Equal(New Point(7, 3), m_Main.btnContinue.Location)
        Assert.Equal(New Point(8, 5), m_Main.picStateIcon.Location)
        Assert.Equal(New Size(733, 24), m_Main.lblStatus.Size)

        ' Widening by 100 pixels goes wholly to the title column, from 581 to 681, and moves the
        ' continue cell from 639 to 739.
        m_Main.ltStateWizard.Width = 845
        Assert.Equal(New Rectangle(50, 2, 681, 20), m_Main.cellTitle.Bounds)
        Assert.Equal(New Rectangle(739, 2, 104, 42), m_Main.cellContinue.Bounds)
    End Sub

    Private Function OpenFind() As BuilderUIFind
        m_Main.menuSearchFind.PerformClick()
        Application.DoEvents()
        ' Find is an owned form of the main window, and the newest one is the dialog just opened.
        Return m_Main.OwnedForms.OfType(Of BuilderUIFind)().Last()
    End Function

    <Fact>
    Public Sub FindSelectsHighlightsAndBookmarks()
        Dim Editor As CodeBox = BuilderUI.frmGrammar.txtGrammar
        Editor.Text = "<A> ::= a" & vbLf & "<B> ::= b" & vbLf & "<a> ::= <A> a"
        BuilderUI.frmGrammar.Close()
        Dim Find As BuilderUIFind = OpenFind()
        ' Opening Find shows the grammar window again after it was hidden.
        Assert.True(BuilderUI.frmGrammar.Visible)

        Find.txtFind.Text = "<a>"
        ' Without Case Sensitive, "<a>" first matches "<A>" at 0 and next the "<a>" at 20. With
        ' Case Sensitive on, the only match is at 20, so the search wraps back to it and reports
        ' nothing.
        Find.btnFindNext.PerformClick()
        Assert.Equal(0, Editor.SelectionStart)
        Assert.Equal(0, Editor.HighlightStart)
        Find.btnFindNext.PerformClick()
        Assert.Equal(20, Editor.SelectionStart)
        Find.chkCaseSensitive.Checked = True
        Find.btnFindNext.PerformClick()
        Assert.Equal(20, Editor.SelectionStart)
        Assert.Equal("", Find.lblMessage.Text)

        Find.txtFind.Text = "<C>"
        Find.btnFindNext.PerformClick()
        Assert.Equal("Search text was not found", Find.lblMessage.Text)

        Find.chkCaseSensitive.Checked = False
        Find.txtFind.Text = "a"
        Find.btnBookmark.PerformClick()
        Assert.Equal("5 occurrence(s) were bookmarked", Find.lblMessage.Text)
        Assert.Equal({0, 2}, Editor.Bookmarks.ToArray())

        Find.Close()
        ' Closing Find removes the highlight, and FindLast keeps the last text searched.
        Assert.Equal(-1, Editor.HighlightStart)
        Assert.Equal("a", BuilderUI.FindLast)
        ' While the found "<a>" is still selected, Find starts with the selection. With an empty
        ' selection it falls back to FindLast, and with offsets 10 to 15 selected it takes that
        ' text.
        Assert.Equal("<a>", OpenFind().txtFind.Text)
        Editor.SelectRange(0, 0)
        Assert.Equal("a", OpenFind().txtFind.Text)

        Editor.SelectRange(10, 5)
        Assert.Equal("<B> :", OpenFind().txtFind.Text)
    End Sub

    Private Function Rows(ByVal Title As String) As String()
        ' Takes the newest MDI child with the given title and flattens each row of its single
        ' table into cells joined by "|".
        Dim Child As Form = m_Main.MdiChildren.Last(Function(F) F.Text = Title)
        Dim Table As CodeTable = Child.Controls.OfType(Of CodeTable)().Single()
        Return Enumerable.Range(0, Table.Rows.Count).Select(Function(R) String.Join("|", Enumerable.Range(0, Table.Columns.Count).Select(Function(C) Table.Rows(R, C)))).ToArray()
    End Function

    ''' <summary>
    ''' Raises a left-button mouse event on a control, as the mouse would.
    ''' </summary>
    Private Shared Sub RaiseMouse(ByVal Target As Control, ByVal Name As String, ByVal X As Integer, ByVal Y As Integer)
        ' The protected OnMouse... methods are called through reflection, so the control handles
        ' the event as if the mouse had moved, without real input.
        GetType(Control).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(Target, {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
    End Sub

    ''' <summary>
    ''' Drags the edge of a table's first column title 30 pixels to the right.
    ''' </summary>
    ''' <returns>How much wider the column became.</returns>
    Private Shared Function DragFirstTitleEdge(ByVal Table As CodeTable) As Integer
        ' The column titles are drawn on the table's one PictureBox. The press lands on the first
        ' column's right edge, 5 pixels down, and then moves 30 pixels right.
        Dim Picture As PictureBox = Table.Controls.OfType(Of PictureBox)().Single()
        Dim Width As Integer = Table.Columns(0).Width
        Dim Edge As Integer = Table.Columns(0).OffsetRight
        RaiseMouse(Picture, "OnMouseDown", Edge, 5)
        RaiseMouse(Picture, "OnMouseMove", Edge + 30, 5)
        RaiseMouse(Picture, "OnMouseUp", Edge + 30, 5)
        Return Table.Columns(0).Width - Width
    End Function

    <Fact>
    Public Sub TableWindowsHaveTitlesWhoseEdgesWidenAColumn()
        m_Main.tsbShowSymbols.PerformClick()
        Dim Symbols As BuilderUITableForm = m_Main.MdiChildren.OfType(Of BuilderUITableForm)().Single()
        ' The drag widens the first column by the same 30 pixels in the Symbols window and in the
        ' test window's parse table.
        Assert.Equal(30, DragFirstTitleEdge(Symbols.tblData))
        m_Main.tsbTestShow.PerformClick()
        Assert.Equal(30, DragFirstTitleEdge(m_Main.m_Test.tblParse))
    End Sub

    <Fact>
    Public Sub TableRowsSelectInsertAndScrollAsAsked()
        Dim Fresh As New CodeTable
        ' The fresh table has no columns yet, and the drag changes no width. After a column 80
        ' pixels wide is added, its right edge is at offset 79.
        Assert.Equal(0, DragFirstTitleEdge(Fresh))
        Fresh.Columns.Add(New CodeTable.Column("A", CodeTable.ColumnAlign.Left, , 80, True, True))
        Assert.Equal(79, Fresh.Columns(0).OffsetRight)
        Assert.Equal(30, DragFirstTitleEdge(Fresh))

        BuilderUI.frmGrammar.txtGrammar.Text = BuilderTests.Expressions
        m_Main.menuWindowSymbols.PerformClick()
        ' With the Symbols window open, Continue runs the panel's current step, the analysis,
        ' which fills the table.
        m_Main.btnContinue.PerformClick()
        Dim Table As CodeTable = m_Main.MdiChildren.OfType(Of BuilderUITableForm)().Single().tblData
        Dim Width As Integer = Table.Columns(1).Width
        ' A row with an 80-character name widens column 1 to fit.
        Table.Rows.Insert(0, New CodeTable.Row("0", New String("x"c, 80), "Terminal"))
        Assert.True(Table.Columns(1).Width > Width)
        Table.EnsureRowVisible(Table.Rows.Count - 1)
        ' Scrolling to the last row and then back to row 1 leaves row 1 at the top, so the scroll
        ' bar's value is 1.
        Table.EnsureRowVisible(1)
        Assert.Equal(1, Table.Controls.OfType(Of VScrollBar)().Single().Value)

        Table.Rows.Item(2).Selected = True
        ' In the default mode, selecting row 3 clears row 2, so one row is selected. The table is
        ' then set to Toggle with SelectMax 2, and one row is expected to be selected after row 2
        ' is selected and recoloured.
        Table.Rows.Item(3).Selected = True
        Assert.False(Table.Rows.Item(2).Selected)
        Assert.Equal(1, Table.SelectedRows.Count)
        Table.Mode = CodeTable.SelectionMode.Toggle
        Table.SelectMax = 2
        Table.Rows.Item(2).Selected = True
        Table.Rows.Item(2).BackColor = Color.Yellow
        Assert.Equal(1, Table.SelectedRows.Count)
    End Sub

    <Fact>
    Public Sub StatePanelRowGapMovesByWholeIncrements()
        For Each Cell As TorrolinLayoutCell In {m_Main.cellTitle, m_Main.cellContinue, m_Main.cellDescription}
            ' Row gaps can be dragged only when the cells next to them may change height.
            Cell.HeightResizable = True
        Next
        m_Main.ltStateWizard.Dock = DockStyle.None
        m_Main.ltStateWizard.Size = New Size(745, 160)
        Dim Height As Integer = m_Main.cellTitle.Height
        Dim Panel As TorrolinLayoutTable = m_Main.ltStateWizard
        ' The increment is 8; the press lands a few pixels past a multiple of it.
        Dim Press As Integer = m_Main.cellTitle.Bottom
        RaiseMouse(Panel, "OnMouseDown", 300, Press)
        ' A one-pixel move is less than the 8-pixel increment, so the height stays as it was.
        RaiseMouse(Panel, "OnMouseMove", 300, Press + 1)
        Assert.Equal(Height, m_Main.cellTitle.Height)
        ' Integer division gives the next multiple of 8 above the press. For a press at 22, 22 \ 8
        ' = 2, so the mouse moves to 24, and the cell grows by exactly one increment.
        RaiseMouse(Panel, "OnMouseMove", 300, (Press \ 8 + 1) * 8)
        RaiseMouse(Panel, "OnMouseUp", 300, 0)
        Assert.Equal(Height + 8, m_Main.cellTitle.Height)
    End Sub

    <Fact>
    Public Sub AnalysisFillsTheWindowsAndThePanel()
        BuilderUI.frmGrammar.txtGrammar.Text = BuilderTests.Expressions
        ' Setting the grammar text puts the panel back on its first step, analysis.
        Assert.Equal("Analyze the Grammar", m_Main.lblStateTitle.Text)
        m_Main.tsbShowParameter.PerformClick()
        m_Main.menuWindowSymbols.PerformClick()
        m_Main.btnContinue.PerformClick()
        ' The Parameters and Symbols windows are open before Continue, and the analysis fills
        ' both.
        Assert.Equal({"Name|Calc", "Start Symbol|<Exp>"}, Rows("Parameters"))
        ' Symbol rows read index|name|kind, and the status line counts 14 symbols and 8 rules.
        Assert.Equal("0|EOF|End", Rows("Symbols")(0))
        Assert.Equal("13|<Value>|Nonterminal", Rows("Symbols")(13))
        Assert.Equal("Grammar Ready", m_Main.picStateIcon.Tag)
        Assert.Equal("Create the LALR Parse Tables", m_Main.lblStateTitle.Text)
        Assert.Equal("The grammar was analyzed: 14 symbols, 8 rules.", m_Main.lblStatus.Text)

        BuilderUI.frmGrammar.txtGrammar.Text = """Start Symbol"" = <S>" & vbLf & "<S> ::= <T>"
        Assert.Equal("Analyze the Grammar", m_Main.lblStateTitle.Text)
        m_Main.menuProjectAnalyzeGrammar.PerformClick()
        m_Main.tsbShowLog.PerformClick()
        ' Log rows read kind|stage|message|line. A failed analysis sets the error icon and points
        ' the status line to the log.
        Assert.Equal({"Error|Grammar|The nonterminal <T> is used but has no rules.|2"}, Rows("Log"))
        Assert.Equal("Grammar Error", m_Main.picStateIcon.Tag)
        Assert.Equal("See the log", m_Main.lblStatus.Text)
    End Sub

    <Fact>
    Public Sub TablesAreBuiltStepByStepIntoTheirWindows()
        BuilderUI.frmGrammar.txtGrammar.Text = """Start Symbol"" = <S>" & vbLf & "<S> ::= '(' <S> ')' | x"
        ' The Create LALR command also analyzes the unanalyzed grammar first.
        m_Main.menuProjectCreateLALR.PerformClick()
        Assert.Equal("LALR Ready", m_Main.picStateIcon.Tag)
        m_Main.tsbShowLALR.PerformClick()
        ' Each state gets a header row, followed by one row per action giving symbol, kind and
        ' target.
        Assert.Equal({"State 0|||", "|'('|Shift|1", "|x|Shift|2", "|<S>|Goto|3"}, Rows("LALR States").Take(4))
        ' The panel now offers the DFA step, and Continue completes the build.
        m_Main.btnContinue.PerformClick()
        Assert.Equal("Complete", m_Main.picStateIcon.Tag)
        m_Main.menuWindowDFA.PerformClick()
        m_Main.tsbShowCharSets.PerformClick()
        Assert.Contains("||Set 0: {#9}..{#13} {#32} {#160}|1", Rows("DFA States"))
        Assert.Equal("0|{#9}..{#13} {#32} {#160}", Rows("Character Sets")(0))

        BuilderUI.frmGrammar.txtGrammar.Text = """Start Symbol"" = <E>" & vbLf & "<E> ::= <E> '+' <E> | n"
        ' The conflicting grammar stops the build at the LALR stage, so no DFA states are made.
        m_Main.menuProjectCreateDFA.PerformClick()
        Assert.Equal("LALR Error", m_Main.picStateIcon.Tag)
        Assert.Empty(Builder.DFAStates)
        BuilderUI.frmGrammar.txtGrammar.Text = """Start Symbol"" = <S>" & vbLf & "A = {Letter}+" & vbLf & "B = {Letter}+" & vbLf & "<S> ::= A B"
        m_Main.menuProjectCreateDFA.PerformClick()
        Assert.Equal("DFA Error", m_Main.picStateIcon.Tag)
        m_Main.menuWindowLog.PerformClick()
        ' The DFA tie error is logged with the stage DFA, after the earlier entries.
        Assert.StartsWith("Error|DFA|DFA state 2 accepts both A and B", Rows("Log").Last())
    End Sub

    <Fact>
    Public Sub TestWindowStepsParsesPausesAndStops()
        BuilderUI.frmGrammar.txtGrammar.Text = BuilderTests.Expressions
        m_Main.tsbTestStep.PerformClick()
        Dim Test As BuilderUITestForm = m_Main.m_Test
        ' Stepping before any tables exist only sets a message and adds no rows.
        Assert.Equal("The tables must be built first.", Test.lblStatus.Text)
        Assert.Equal(0, Test.tblParse.Rows.Count)

        m_Main.menuProjectCreateDFA.PerformClick()
        Dim File As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(File, "a + 2 !")
        Test.OpenFile(File)
        m_Main.menuTestStep.PerformClick()
        ' Two steps give the first token and then the shift into state 1.
        m_Main.menuTestStep.PerformClick()
        Assert.Equal({"Token Read|Id 'a'", "Shift|State 1"}, Rows("Test"))
        m_Main.tsbTestAbort.PerformClick()
        Test.txtTest.Text = "a + (2 * b)"
        m_Main.tsbTestParseAll.PerformClick()
        ' Parse All runs on a timer, and Pause stops it with the rows so far kept. Parse All then
        ' resumes, and the loop handles events until the timer stops, so its ticks can run.
        m_Main.menuTestPause.PerformClick()
        Dim Paused As Integer = Test.tblParse.Rows.Count
        Assert.Equal("Token Read|Id 'a'", Rows("Test")(0))
        m_Main.menuTestParseAll.PerformClick()
        Do While Test.tmrParse.Enabled
            Application.DoEvents()
        Loop
        Assert.True(Test.tblParse.Rows.Count > Paused)
        Assert.Equal("Accept|", Rows("Test").Last())
        Assert.Equal("The text was accepted.", Test.lblStatus.Text)
    End Sub

    <Fact>
    Public Sub AStepAfterARebuildStartsANewParse()
        BuilderUI.frmGrammar.txtGrammar.Text = """Start Symbol"" = <S>" & vbLf & "<S> ::= x y z w"
        m_Main.menuProjectCreateDFA.PerformClick()
        m_Main.menuWindowTest.PerformClick()
        m_Main.m_Test.txtTest.Text = "x y z w"
        ' Seven steps leave a parse part-way through the four-token input.
        For Count As Integer = 1 To 7
            m_Main.tsbTestStep.PerformClick()
        Next
        BuilderUI.frmGrammar.txtGrammar.Text = """Start Symbol"" = <S>" & vbLf & "<S> ::= x"
        m_Main.menuProjectCreateDFA.PerformClick()
        ' After the tables are rebuilt, the next step starts a new parse with them, so the table
        ' holds only its first row.
        m_Main.menuTestStep.PerformClick()
        Assert.Equal({"Token Read|x 'x'"}, Rows("Test"))
    End Sub

End Class
