''' <summary>
''' The main window: an MDI parent that holds the Grammar window and the table windows.
''' </summary>
Public Class BuilderUIMainForm

    ''' <summary>
    ''' Each table window is Nothing until first shown. ShowChild makes a new one when it is Nothing
    ''' or has been disposed by closing.
    ''' </summary>
    Private m_Parameters As Form
    Private m_Symbols As Form
    Private m_Rules As Form
    Private m_Log As Form
    Private m_LALR As Form
    Private m_DFA As Form
    Private m_CharSets As Form
    Friend m_Test As BuilderUITestForm

#Region " Load "

    ''' <summary>
    ''' The Grammar window is made once here and is shared through BuilderUI.frmGrammar. Its text
    ''' changes are also routed to this form's handler, which resets the build stage.
    ''' </summary>
    Private Sub BuilderUIMainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BuilderUI.frmGrammar = New BuilderUIGrammarForm
        BuilderUI.frmGrammar.MdiParent = Me
        BuilderUI.frmGrammar.Show()
        AddHandler BuilderUI.frmGrammar.txtGrammar.TextChanged, AddressOf txtGrammar_TextChanged
        RefreshStatePanel()
        ' The window scales its controls to the font once they are laid out, so the state panel
        ' is laid out again over the scaled cells.
        Me.ltStateWizard.NotifyCellChanged()
    End Sub

#End Region

#Region " Search "

    ''' <summary>
    ''' The Grammar window is shown and activated before the dialog opens, which this window owns.
    ''' </summary>
    Private Sub menuSearchFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuSearchFind.Click, tsbSearchFind.Click
        BuilderUI.frmGrammar.Show()
        BuilderUI.frmGrammar.Activate()
        Dim Find As New BuilderUIFind
        Find.Show(Me)
    End Sub

#End Region

#Region " Project steps and the state panel "

    ''' <summary>
    ''' Runs the steps up to the one asked for: the earlier ones only where they are still to do,
    ''' stopping at the first that fails; then reloads the windows and the state panel.
    ''' </summary>
    Private Sub RunSteps(ByVal Target As Builder.BuildStage)
        ' When Target is GrammarReady, the grammar is always analyzed again. For a later target,
        ' it is analyzed only while the stage sorts below GrammarReady. CreateLALR follows the
        ' same rule, and CreateDFA runs only for Complete. From a stage at or past LALRReady,
        ' asking for Complete runs just CreateDFA. UpdateChildren runs even after a failure, so
        ' the windows show the log and tables as they now stand.
        Dim Success As Boolean = True
        If Target = Builder.BuildStage.GrammarReady Or Builder.Stage < Builder.BuildStage.GrammarReady Then
            Success = Builder.AnalyzeGrammar(BuilderUI.frmGrammar.txtGrammar.Text)
        End If
        If Success And Target >= Builder.BuildStage.LALRReady And (Target = Builder.BuildStage.LALRReady Or Builder.Stage < Builder.BuildStage.LALRReady) Then
            Success = Builder.CreateLALR()
        End If
        If Success And Target = Builder.BuildStage.Complete Then
            Builder.CreateDFA()
        End If
        UpdateChildren()
    End Sub

    ''' <summary>
    ''' Reloads every open window that shows the builder's data, and the state panel.
    ''' </summary>
    Private Sub UpdateChildren()
        ' Only children that implement IUpdateForm are reloaded.
        For Each Child As Form In Me.MdiChildren
            If TypeOf Child Is BuilderUI.IUpdateForm Then CType(Child, BuilderUI.IUpdateForm).UpdateData()
        Next
        RefreshStatePanel()
    End Sub

    ''' <summary>
    ''' Shows where the build stands: its icon, the next step, and the last step's outcome.
    ''' </summary>
    Private Sub RefreshStatePanel()
        ' Status defaults to the message of the last Success log entry. The error stages replace
        ' it with "See the log", and Case Else clears it. Icon is a key into imglstStateIcons and
        ' is also kept in the picture's Tag.
        Dim Icon As String, Title As String, Description As String
        Dim Status As String = ""
        Dim Last As Builder.LogEntry = Builder.Log.LastOrDefault(Function(E) E.Kind = Builder.LogKind.Success)
        If Last IsNot Nothing Then Status = Last.Message
        Select Case Builder.Stage
            Case Builder.BuildStage.GrammarError
                Icon = "Grammar Error" : Title = "Analyze the Grammar"
                Description = "The grammar has errors: mend them and analyze it again."
                Status = "See the log"
            Case Builder.BuildStage.GrammarReady
                ' Any Warning in the log picks the warning icon over the ready one.
                Icon = If(Builder.Log.Any(Function(E) E.Kind = Builder.LogKind.Warning), "Grammar Warning", "Grammar Ready")
                Title = "Create the LALR Parse Tables"
                Description = "The grammar was analyzed. Next, the LALR parse tables are built."
            Case Builder.BuildStage.LALRError
                Icon = "LALR Error" : Title = "Create the LALR Parse Tables"
                Description = "The grammar has conflicts: mend them and build the tables again."
                Status = "See the log"
            Case Builder.BuildStage.LALRReady
                Icon = "LALR Ready" : Title = "Create the DFA Lexer Tables"
                Description = "The LALR tables are ready. Next, the DFA lexer tables are built."
            Case Builder.BuildStage.DFAError
                Icon = "DFA Error" : Title = "Create the DFA Lexer Tables"
                Description = "The terminals cannot be told apart: mend them and build the tables again."
                Status = "See the log"
            Case Builder.BuildStage.Complete
                Icon = "Complete" : Title = "Test the Tables"
                Description = "The tables are ready to test: Next opens the Test window."
            Case Else
                Icon = "Grammar Working" : Title = "Analyze the Grammar"
                Description = "The grammar is read into its parameters, symbols and rules."
                Status = ""
        End Select
        Me.picStateIcon.Image = Me.imglstStateIcons.Images(Icon)
        Me.picStateIcon.Tag = Icon
        Me.lblStateTitle.Text = Title
        Me.lblStateDescription.Text = Description
        Me.lblStatus.Text = Status
    End Sub

    ''' <summary>
    ''' Any edit puts the stage back to None, so the next run analyzes the grammar again. The panel
    ''' is redrawn only when the stage actually changes, not on every keystroke.
    ''' </summary>
    Private Sub txtGrammar_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Builder.Stage <> Builder.BuildStage.None Then
            Builder.Stage = Builder.BuildStage.None
            RefreshStatePanel()
        End If
    End Sub

    Private Sub menuProjectAnalyzeGrammar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectAnalyzeGrammar.Click
        RunSteps(Builder.BuildStage.GrammarReady)
    End Sub

    Private Sub menuProjectCreateLALR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectCreateLALR.Click
        RunSteps(Builder.BuildStage.LALRReady)
    End Sub

    Private Sub menuProjectCreateDFA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectCreateDFA.Click
        RunSteps(Builder.BuildStage.Complete)
    End Sub

    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' An error stage runs its own step again, and a ready stage runs the next one. Complete,
        ' or any other stage, opens the Test window.
        Select Case Builder.Stage
            Case Builder.BuildStage.None, Builder.BuildStage.GrammarError
                RunSteps(Builder.BuildStage.GrammarReady)
            Case Builder.BuildStage.GrammarReady, Builder.BuildStage.LALRError
                RunSteps(Builder.BuildStage.LALRReady)
            Case Builder.BuildStage.LALRReady, Builder.BuildStage.DFAError
                RunSteps(Builder.BuildStage.Complete)
            Case Else
                ShowTest()
        End Select
    End Sub

#End Region

#Region " Windows "

    ''' <summary>
    ''' Brings a child window to the front, creating it anew where it was closed.
    ''' </summary>
    Private Sub ShowChild(Of T As Form)(ByRef Window As T, ByVal Create As Func(Of T))
        ' Window is ByRef so the caller's field keeps the new window, and Create runs only when a
        ' new one is needed.
        If Window Is Nothing OrElse Window.IsDisposed Then
            Window = Create()
            Window.MdiParent = Me
        End If
        Window.Show()
        Window.BringToFront()
        Window.Activate()
    End Sub

    Private Sub menuWindowParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowParameters.Click, tsbShowParameter.Click
        ShowChild(m_Parameters, Function() New BuilderUIParameterForm)
    End Sub

    Private Sub menuWindowSymbols_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowSymbols.Click, tsbShowSymbols.Click
        ' One row per symbol: its index, its text and its kind.
        ShowChild(m_Symbols, Function() New BuilderUITableForm("Symbols", _
            Sub(Table) Builder.Symbols.ForEach(Sub(S) Table.Add(S.Index, S.ToString(), S.Kind.ToString())), _
            "Index", 50, "Name", 150, "Kind", 100))
    End Sub

    Private Sub menuWindowRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowRules.Click, tsbShowRules.Click
        ShowChild(m_Rules, Function() New BuilderUITableForm("Rules", _
            Sub(Table) Builder.Rules.ForEach(Sub(R) Table.Add(R.Index, R.ToString())), _
            "Index", 50, "Rule", 400))
    End Sub

    Private Sub menuWindowLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowLog.Click, tsbShowLog.Click
        ShowChild(m_Log, Function() New BuilderUITableForm("Log", _
            Sub(Table) Builder.Log.ForEach(Sub(L) Table.Add(L.Kind.ToString(), L.Section.ToString(), L.Message, If(L.Line > 0, L.Line.ToString(), ""))), _
            "Kind", 70, "Section", 70, "Message", 400, "Line", 50))
    End Sub

    Private Sub menuWindowLALR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowLALR.Click, tsbShowLALR.Click
        ' Each state gets a header row, followed by one row per action with an empty first cell.
        ' Accept shows no target because its Target carries nothing.
        ShowChild(m_LALR, Function() New BuilderUITableForm("LALR States", _
            Sub(Table)
                For Each State As Builder.LRState In Builder.LALRStates
                    Table.Add("State " & State.Index)
                    State.Actions.ForEach(Sub(A) Table.Add("", A.Symbol.ToString(), A.Kind.ToString(), If(A.Kind = Builder.ActionKind.Accept, "", A.Target.ToString())))
                Next
            End Sub, "State", 70, "Symbol", 120, "Action", 70, "Target", 60))
    End Sub

    Private Sub menuWindowDFA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowDFA.Click, tsbShowDFA.Click
        ShowChild(m_DFA, Function() New BuilderUITableForm("DFA States", _
            Sub(Table)
                For Each State As Builder.DFAState In Builder.DFAStates
                    ' A state's row shows its accepted terminal, or an empty cell, and then one
                    ' row per edge with its set's index and characters.
                    Table.Add("State " & State.Index, If(State.Accept Is Nothing, "", State.Accept.ToString()))
                    State.Edges.ForEach(Sub(Edge) Table.Add("", "", "Set " & Edge.CharSetIndex & ": " & Builder.CharSets(Edge.CharSetIndex).ToString(), Edge.Target))
                Next
            End Sub, "State", 70, "Accept", 100, "Character Set", 250, "Target", 60))
    End Sub

    Private Sub menuWindowCharSets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowCharSets.Click, tsbShowCharSets.Click
        ShowChild(m_CharSets, Function() New BuilderUITableForm("Character Sets", _
            Sub(Table)
                For Index As Integer = 0 To Builder.CharSets.Count - 1
                    Table.Add(Index, Builder.CharSets(Index).ToString())
                Next
            End Sub, "Index", 50, "Characters", 400))
    End Sub

#End Region

#Region " Test "

    Private Sub ShowTest()
        ' Each Test command calls this first, so m_Test is a live window before it is used.
        ShowChild(m_Test, Function() New BuilderUITestForm)
    End Sub

    Private Sub menuWindowTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowTest.Click, tsbTestShow.Click
        ShowTest()
    End Sub

    Private Sub menuTestOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestOpen.Click, tsbTestOpen.Click
        ShowTest()
        Using Dialog As New OpenFileDialog With {.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"}
            If Dialog.ShowDialog(Me) = DialogResult.OK Then m_Test.OpenFile(Dialog.FileName)
        End Using
    End Sub

    Private Sub menuTestSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestSave.Click, tsbTestSave.Click
        ShowTest()
        ' A name is asked for only when the test text has none. Cancelling leaves the file name
        ' unset and saves nothing.
        If m_Test.FileName = "" Then
            Using Dialog As New SaveFileDialog With {.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"}
                If Dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                m_Test.FileName = Dialog.FileName
            End Using
        End If
        m_Test.SaveFile(m_Test.FileName)
    End Sub

    Private Sub menuTestStep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestStep.Click, tsbTestStep.Click
        ShowTest()
        m_Test.Pause()
        m_Test.DoStep()
    End Sub

    Private Sub menuTestParseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestParseAll.Click, tsbTestParseAll.Click
        ShowTest()
        m_Test.ParseAll()
    End Sub

    Private Sub menuTestPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestPause.Click, tsbTestPause.Click
        ShowTest()
        m_Test.Pause()
    End Sub

    Private Sub menuTestAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestAbort.Click, tsbTestAbort.Click
        ShowTest()
        m_Test.Abort()
    End Sub

#End Region

#Region " Help "

    Private Sub menuHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click
        BuilderUI.Say(My.Application.Info.Description & vbLf & "Version " & My.Application.Info.Version.ToString(), Me.Text)
    End Sub

    ''' <summary>
    ''' Opens the web page of a setting with the desktop's opener, or says which key to set.
    ''' </summary>
    Private Sub OpenPage(ByVal Key As String)
        ' The address comes from the appSettings key given, and a missing or empty value gives the
        ' message naming that key.
        Dim Address As String = System.Configuration.ConfigurationManager.AppSettings(Key)
        If String.IsNullOrEmpty(Address) Then
            BuilderUI.Say("No address is set for this page: set the key " & Key & " in the program's settings (App.exe.config).", Me.Text)
        Else
            ' With UseShellExecute False, xdg-open is started directly with the address as its one
            ' argument.
            Process.Start(New ProcessStartInfo("xdg-open", Address) With {.UseShellExecute = False})
        End If
    End Sub

    Private Sub menuHelpDocumentation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpDocumentation.Click, tsbHelp.Click
        OpenPage("DocumentationPage")
    End Sub

    Private Sub menuHelpHomepage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpHomepage.Click, tsbHomePage.Click
        OpenPage("HomePage")
    End Sub

    Private Sub menuHelpCheckForUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpCheckForUpdates.Click
        OpenPage("UpdatesPage")
    End Sub

    Private Sub menuHelpKnownIssues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpKnownIssues.Click
        OpenPage("KnownIssuesPage")
    End Sub

    Private Sub menuHelpRevisions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpRevisions.Click
        OpenPage("RevisionsPage")
    End Sub

#End Region

#Region " File "

    Private Const GRAMMAR_FILTER As String = "Grammar files (*.grm)|*.grm|All files (*.*)|*.*"
    ''' <summary>
    ''' m_PrintLine is the first grammar line still to print, and it carries over from page to page
    ''' of one job.
    ''' </summary>
    Friend WithEvents m_PrintDocument As New Drawing.Printing.PrintDocument
    Private m_PrintLine As Integer
    Friend m_PrintedPages As Integer

    ''' <summary>
    ''' Asks whether to save a changed grammar.
    ''' </summary>
    ''' <returns>False when the user cancels, or the save does not happen.</returns>
    Private Function SaveChanges() As Boolean
        ' An unchanged grammar needs no question. Yes returns whether the save went through, No
        ' returns True, and Cancel falls to False, which callers take as a reason to stop.
        If Not BuilderUI.frmGrammar.Modified Then Return True
        Select Case BuilderUI.Ask("The grammar has changed. Save it?", Me.Text)
            Case DialogResult.Yes
                Return SaveGrammar()
            Case DialogResult.No
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Puts the builder back at the first step with its tables and windows cleared.
    ''' </summary>
    Private Sub ResetBuilder()
        ' Builder.Clear empties the build's data, and UpdateChildren then reloads the open windows
        ' and the state panel to match.
        Builder.Clear()
        UpdateChildren()
    End Sub

    Private Sub menuFileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileNew.Click, tsbFileNew.Click
        If Not SaveChanges() Then Exit Sub
        ' SetFile comes after the text is set, because setting the text raises TextChanged, which
        ' marks the grammar Modified. SetFile then clears that flag.
        BuilderUI.frmGrammar.txtGrammar.Text = ""
        BuilderUI.frmGrammar.SetFile("")
        ResetBuilder()
    End Sub

    Private Sub menuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileOpen.Click, tsbFileOpen.Click
        If Not SaveChanges() Then Exit Sub
        Using Dialog As New OpenFileDialog With {.Filter = GRAMMAR_FILTER}
            If Dialog.ShowDialog(Me) = DialogResult.OK Then OpenGrammar(Dialog.FileName)
        End Using
    End Sub

    Friend Sub OpenGrammar(ByVal Path As String)
        ' Setting the text marks the grammar Modified and resets the stage. SetFile then clears
        ' the flag and names the file.
        BuilderUI.frmGrammar.txtGrammar.Text = IO.File.ReadAllText(Path)
        BuilderUI.frmGrammar.SetFile(Path)
        ResetBuilder()
    End Sub

    Private Sub menuFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileSave.Click, tsbFileSave.Click
        SaveGrammar()
    End Sub

    ''' <summary>
    ''' Saves the grammar to its file, asking for a name the first time.
    ''' </summary>
    Friend Function SaveGrammar() As Boolean
        ' An unsaved grammar has FileName "", which asks for a name. Cancelling returns False, so
        ' SaveChanges stops the New or Open.
        Dim Path As String = BuilderUI.frmGrammar.FileName
        If Path = "" Then
            Using Dialog As New SaveFileDialog With {.Filter = GRAMMAR_FILTER}
                If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return False
                Path = Dialog.FileName
            End Using
        End If
        ' SetFile after writing clears Modified and puts the file name in the Grammar window's
        ' title.
        IO.File.WriteAllText(Path, BuilderUI.frmGrammar.txtGrammar.Text)
        BuilderUI.frmGrammar.SetFile(Path)
        Return True
    End Function

    Private Sub menuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFilePrint.Click, tsbFilePrint.Click
        Me.MainPrintDialog.Document = m_PrintDocument
        If Me.MainPrintDialog.ShowDialog(Me) = DialogResult.OK Then m_PrintDocument.Print()
    End Sub

    ''' <summary>
    ''' Resetting here makes each print job start at the grammar's first line.
    ''' </summary>
    Private Sub m_PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As Drawing.Printing.PrintEventArgs) Handles m_PrintDocument.BeginPrint
        m_PrintLine = 0
        m_PrintedPages = 0
    End Sub

    ''' <summary>
    ''' Prints as many of the grammar's lines as the page holds, in the editor's font.
    ''' </summary>
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        ' The text is split on LF, and each line's trailing CR is trimmed when drawn.
        Dim Lines() As String = BuilderUI.frmGrammar.txtGrammar.Text.Split(CChar(vbLf))
        Dim PrintFont As Font = BuilderUI.frmGrammar.txtGrammar.Font
        Dim LineHeight As Single = PrintFont.GetHeight(e.Graphics)
        Dim Y As Single = e.MarginBounds.Top
        ' A line is printed only when it fits wholly above the bottom margin. With 900 points
        ' between the margins and an 18-point line, the condition Y + 18 <= Bottom allows 50 lines
        ' a page.
        Do While m_PrintLine < Lines.Length AndAlso Y + LineHeight <= e.MarginBounds.Bottom
            e.Graphics.DrawString(Lines(m_PrintLine).TrimEnd(CChar(vbCr)), PrintFont, Brushes.Black, e.MarginBounds.Left, Y)
            Y += LineHeight
            m_PrintLine += 1
        Loop
        m_PrintedPages += 1
        ' More pages are asked for while lines remain. The next PrintPage call continues from
        ' m_PrintLine.
        e.HasMorePages = m_PrintLine < Lines.Length
    End Sub

#End Region

#Region " Edit "

    ''' <summary>
    ''' The editor of the active window: the grammar's, or the Test window's.
    ''' </summary>
    Private Function ActiveEditor() As CodeBox
        ' The Test window's editor is used only while that window is active. Any other active
        ' window, a table window included, edits the grammar.
        If Me.ActiveMdiChild Is m_Test AndAlso m_Test IsNot Nothing Then Return m_Test.txtTest
        Return BuilderUI.frmGrammar.txtGrammar
    End Function

    Private Sub menuEditCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditCut.Click, tsbEditCut.Click
        ActiveEditor().Cut()
    End Sub

    Private Sub menuEditCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditCopy.Click, tsbEditCopy.Click
        ActiveEditor().Copy()
    End Sub

    Private Sub menuEditPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditPaste.Click, tsbEditPaste.Click
        ActiveEditor().Paste()
    End Sub

    Private Sub menuEditDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditDelete.Click, tsbEditDelete.Click
        ActiveEditor().Delete()
    End Sub

    Private Const INDENT As String = "    "

    Private Sub menuEditIndent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditIndent.Click, tsbGrammarIndent.Click
        ' Four spaces are added to the front of each line that ChangeLines passes in.
        BuilderUI.frmGrammar.txtGrammar.ChangeLines(Function(Lines) Lines.Select(Function(L) INDENT & L).ToArray())
    End Sub

    Private Sub menuEditUnindent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditUnindent.Click, tsbGrammarUnindent.Click
        ' A leading tab is removed on its own. Otherwise up to four leading spaces are removed, so
        ' "  x" loses two and a line with six spaces loses four.
        BuilderUI.frmGrammar.txtGrammar.ChangeLines(Function(Lines) Lines.Select( _
            Function(L) If(L.StartsWith(vbTab), L.Substring(1), L.Substring(Math.Min(L.Length - L.TrimStart(" "c).Length, INDENT.Length)))).ToArray())
    End Sub

    Private Sub menuEditComment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditComment.Click, tsbGrammarComment.Click
        ' "!" is put at column 0 of each line.
        BuilderUI.frmGrammar.txtGrammar.ChangeLines(Function(Lines) Lines.Select(Function(L) "!" & L).ToArray())
    End Sub

    Private Sub menuEditUncomment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditUncomment.Click, tsbGrammarUncomment.Click
        ' Only a "!" at column 0 is removed, so "  !x" stays as it is.
        BuilderUI.frmGrammar.txtGrammar.ChangeLines(Function(Lines) Lines.Select(Function(L) If(L.StartsWith("!"), L.Substring(1), L)).ToArray())
    End Sub

    ''' <summary>
    ''' Sets the '=' or '::=' of each definition and the '|' of each continuation line in one
    ''' column, just past the longest name.
    ''' </summary>
    Private Sub menuEditAutoAlign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditAutoAlign.Click, tsbGrammarAutoAlign.Click
        ' Group 1 is the name, which is a quoted string, a {set}, a <nonterminal>, or words joined
        ' by single spaces. Group 2 is "::=" or "=", and group 3 is the rest. Continuation lines
        ' start with "|".
        Dim Definition As New System.Text.RegularExpressions.Regex("^\s*(""[^""]*""|\{[^}]*\}|<[^>]*>|[A-Za-z0-9_.\-]+(?: [A-Za-z0-9_.\-]+)*)\s*(::=|=)\s*(.*)$")
        Dim Continuation As New System.Text.RegularExpressions.Regex("^\s*\|\s*(.*)$")
        BuilderUI.frmGrammar.txtGrammar.ChangeLines( _
            Function(Lines)
                ' The column is one past the longest name, or 1 when no line is a definition. With
                ' "<A>" and "<Expr>" the column is 7.
                Dim Column As Integer = Lines.Select(Function(L) Definition.Match(L)).Where(Function(M) M.Success).Select(Function(M) M.Groups(1).Length).DefaultIfEmpty(0).Max() + 1
                Return Lines.Select(Function(L)
                                        Dim M = Definition.Match(L)
                                        ' The name is padded to the column, so "<A>" takes seven
                                        ' characters before "::=". Leading spaces are dropped, and
                                        ' TrimEnd drops the trailing space left when the rest is
                                        ' empty.
                                        If M.Success Then Return (M.Groups(1).Value.PadRight(Column) & M.Groups(2).Value & " " & M.Groups(3).Value).TrimEnd()
                                        M = Continuation.Match(L)
                                        ' A continuation's "|" goes in the same column as the
                                        ' definitions' signs.
                                        If M.Success Then Return (Space(Column) & "| " & M.Groups(1).Value).TrimEnd()
                                        Return L
                                    End Function).ToArray()
            End Function)
    End Sub

#End Region

#Region " Search: replace and go to line "

    Private Sub menuSearchReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuSearchReplace.Click, tsbSearchReplace.Click
        BuilderUI.frmGrammar.Show()
        BuilderUI.frmGrammar.Activate()
        Dim Replace As New BuilderUIReplace
        Replace.Show(Me)
    End Sub

    Private Sub menuSearchGoToLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuSearchGoToLine.Click, tsbSearchGoto.Click
        ' Text that is not a whole number gives the first message. A number GoToLine rejects gives
        ' the second.
        Dim Answer As String = BuilderUI.AskText("Go to line number:", Me.Text)
        Dim Line As Integer
        If Not Integer.TryParse(Answer, Line) Then
            BuilderUI.Say("No line number was given.", Me.Text)
        ElseIf Not BuilderUI.frmGrammar.txtGrammar.GoToLine(Line) Then
            BuilderUI.Say("The grammar has no line " & Line & ".", Me.Text)
        End If
    End Sub

#End Region

#Region " Grammar window "

    Private Sub menuWindowGrammar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowGrammar.Click, tsbShowGrammar.Click
        ' Show brings the window back after its close box has hidden it, and BringToFront and
        ' Activate put it on top.
        BuilderUI.frmGrammar.Show()
        BuilderUI.frmGrammar.BringToFront()
        BuilderUI.frmGrammar.Activate()
    End Sub

#End Region

End Class
