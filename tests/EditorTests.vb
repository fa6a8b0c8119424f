''' <summary>
''' The grammar editor's commands, through the main window.
''' </summary>
Public Class EditorTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts with its own main window and
    ''' message list.
    ''' </summary>
    Private m_Main As New BuilderUIMainForm
    Private m_Said As New List(Of String)
    Private m_Editor As CodeBox

    Public Sub New()
        m_Main.Show()
        Application.DoEvents()
        m_Editor = BuilderUI.frmGrammar.txtGrammar
        ' Messages are recorded instead of shown, and questions answer No, so no dialog waits for
        ' a user during a test.
        BuilderUI.Say = Sub(Text, Title) m_Said.Add(Text)
        BuilderUI.Ask = Function(Text, Title) DialogResult.No
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Main.Close()
    End Sub

    <Fact>
    Public Sub SaveThenOpenGivesBackTheTextAndNewClearsAll()
        Dim File As String = IO.Path.GetTempFileName()
        m_Editor.Text = BuilderTests.Expressions
        BuilderUI.frmGrammar.FileName = File
        ' Saving to the set file name clears Modified.
        m_Main.menuFileSave.PerformClick()
        Assert.False(BuilderUI.frmGrammar.Modified)
        ' On a freshly saved grammar, the Create DFA command runs the earlier stages as well, and
        ' DFA states result.
        m_Main.menuProjectCreateDFA.PerformClick()
        Assert.NotEmpty(Builder.DFAStates)

        ' New empties the editor, resets the title to Untitled, clears the builder's symbols and
        ' DFA states, and sets the state panel back to its first step.
        m_Main.tsbFileNew.PerformClick()
        Assert.Equal("", m_Editor.Text)
        Assert.Equal("Grammar - Untitled", BuilderUI.frmGrammar.Text)
        Assert.Empty(Builder.Symbols)
        Assert.Empty(Builder.DFAStates)
        Assert.Equal("Analyze the Grammar", m_Main.lblStateTitle.Text)

        ' Opening the saved file restores the exact text, and the window title takes the file's
        ' name without its folder.
        m_Main.OpenGrammar(File)
        Assert.Equal(BuilderTests.Expressions, m_Editor.Text)
        Assert.Equal("Grammar - " & IO.Path.GetFileName(File), BuilderUI.frmGrammar.Text)

        ' A changed grammar is kept when the question is cancelled.
        m_Editor.Text = "changed"
        ' With the grammar changed, New asks first, and Cancel leaves the text as it was.
        BuilderUI.Ask = Function(Text, Title) DialogResult.Cancel
        m_Main.menuFileNew.PerformClick()
        Assert.Equal("changed", m_Editor.Text)
    End Sub

    <Fact>
    Public Sub CutCopyPasteAndDeleteEditTheGrammar()
        m_Editor.Text = "<A> ::= a b"
        ' SelectRange takes a start and a length. Cutting 8,2 removes "a " and leaves "<A> ::= b".
        ' The caret then goes to 9, the end, where the paste gives "<A> ::= ba ". Copying "<A>"
        ' and pasting at 11 appends it, and deleting 3,5 removes " ::= ".
        m_Editor.SelectRange(8, 2)
        m_Main.menuEditCut.PerformClick()
        Assert.Equal("<A> ::= b", m_Editor.Text)
        m_Editor.SelectRange(9, 0)
        m_Main.tsbEditPaste.PerformClick()
        Assert.Equal("<A> ::= ba ", m_Editor.Text)
        m_Editor.SelectRange(0, 3)
        m_Main.tsbEditCopy.PerformClick()
        m_Editor.SelectRange(11, 0)
        m_Main.menuEditPaste.PerformClick()
        Assert.Equal("<A> ::= ba <A>", m_Editor.Text)
        m_Editor.SelectRange(3, 5)
        m_Main.tsbEditDelete.PerformClick()
        Assert.Equal("<A>ba <A>", m_Editor.Text)
    End Sub

    <Fact>
    Public Sub LineCommandsChangeTheSelectedLines()
        m_Editor.Text = "<A> ::= a" & vbLf & "| b" & vbLf & "Id = {Letter}+"
        ' The range 2 to 14 touches only the first two lines, since the first line with its line
        ' feed is 10 characters long. Indent adds four spaces to each touched line and widens the
        ' selection to whole lines.
        m_Editor.SelectRange(2, 12)
        m_Main.tsbGrammarIndent.PerformClick()
        Assert.Equal("    <A> ::= a" & vbLf & "    | b" & vbLf & "Id = {Letter}+", m_Editor.Text)
        Assert.Equal("    <A> ::= a" & vbLf & "    | b", m_Editor.SelectionText)
        m_Main.menuEditUnindent.PerformClick()
        ' The first Unindent removes the four spaces, and the second finds none left, so the lines
        ' stay as they were before Indent.
        m_Main.menuEditUnindent.PerformClick()
        Assert.Equal("<A> ::= a" & vbLf & "| b", m_Editor.SelectionText)
        m_Main.menuEditComment.PerformClick()
        Assert.Equal("!<A> ::= a" & vbLf & "!| b", m_Editor.SelectionText)
        m_Main.tsbGrammarUncomment.PerformClick()
        Assert.Equal("<A> ::= a" & vbLf & "| b", m_Editor.SelectionText)

        m_Editor.SelectRange(0, m_Editor.Text.Length)
        ' As the expected text shows, Auto Align indents the "| b" continuation by four spaces and
        ' pads Id to the width of "<A>".
        m_Main.menuEditAutoAlign.PerformClick()
        Assert.Equal("<A> ::= a" & vbLf & "    | b" & vbLf & "Id  = {Letter}+", m_Editor.Text)
    End Sub

    <Fact>
    Public Sub ReplaceAllCountsAndGoToLineChecksTheNumber()
        m_Editor.Text = "a b A" & vbLf & "c"
        ' Replace All here ignores case: "a" and "A" are both replaced, which gives the count of
        ' 2.
        m_Main.tsbSearchReplace.PerformClick()
        Dim Replace As BuilderUIReplace = m_Main.OwnedForms.OfType(Of BuilderUIReplace)().Last()
        Replace.txtFind.Text = "a"
        Replace.txtReplace.Text = "x"
        Replace.btnReplaceAll.PerformClick()
        Assert.Equal("2 occurrence(s) were replaced", Replace.lblMessage.Text)
        Assert.Equal("x b x" & vbLf & "c", m_Editor.Text)
        Replace.Close()

        BuilderUI.AskText = Function(Prompt, Title) "2"
        m_Main.menuSearchGoToLine.PerformClick()
        Assert.Equal(6, m_Editor.SelectionStart)
        BuilderUI.AskText = Function(Prompt, Title) "3"
        m_Main.tsbSearchGoto.PerformClick()
        Assert.Equal(6, m_Editor.SelectionStart)
        Assert.Equal({"The grammar has no line 3."}, m_Said)
    End Sub

    <Fact>
    Public Sub ALongGrammarPrintsToSeveralPages()
        m_Editor.Text = String.Join(vbLf, Enumerable.Range(1, 200).Select(Function(N) "<R" & N & "> ::= x"))
        m_Main.m_PrintDocument.Print()
        ' Two hundred rule lines overflow one page. m_PrintedPages starts again with each print,
        ' so the short grammar after this counts exactly 1.
        Assert.True(m_Main.m_PrintedPages > 1)
        m_Editor.Text = "<A> ::= a"
        m_Main.m_PrintDocument.Print()
        Assert.Equal(1, m_Main.m_PrintedPages)
    End Sub

    <Fact>
    Public Sub GrammarWindowHidesOnCloseAndComesBack()
        m_Editor.Text = "kept"
        ' Closing the grammar window only hides it, so its text survives and the Show Grammar
        ' button brings it back.
        BuilderUI.frmGrammar.Close()
        Assert.False(BuilderUI.frmGrammar.Visible)
        m_Main.tsbShowGrammar.PerformClick()
        Assert.True(BuilderUI.frmGrammar.Visible)
        Assert.Equal("kept", m_Editor.Text)
    End Sub

End Class
