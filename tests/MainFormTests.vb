''' <summary>
''' The main window's start, its state panel and the Find dialog, as a user meets them.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private m_Main As BuilderUIMainForm

    Public Sub New()
        m_Main = New BuilderUIMainForm
        m_Main.Show()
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
            .Dock = DockStyle.None
            m_Main.btnContinue.Size = New Size(90, 36)
            .Size = New Size(745, 72)
        End With
        Assert.Equal(New Rectangle(2, 2, 40, 42), m_Main.TorrolinLayoutCell3.Bounds)
        Assert.Equal(New Rectangle(50, 2, 581, 20), m_Main.cellTitle.Bounds)
        Assert.Equal(New Rectangle(50, 24, 581, 20), m_Main.cellDescription.Bounds)
        Assert.Equal(New Rectangle(639, 2, 104, 42), m_Main.cellContinue.Bounds)
        Assert.Equal(New Rectangle(2, 46, 741, 24), m_Main.cellStatus.Bounds)
        Assert.Equal(New Point(7, 3), m_Main.btnContinue.Location)
        Assert.Equal(New Point(8, 5), m_Main.picStateIcon.Location)
        Assert.Equal(New Size(733, 24), m_Main.lblStatus.Size)

        m_Main.ltStateWizard.Width = 845
        Assert.Equal(New Rectangle(50, 2, 681, 20), m_Main.cellTitle.Bounds)
        Assert.Equal(New Rectangle(739, 2, 104, 42), m_Main.cellContinue.Bounds)
    End Sub

    Private Function OpenFind() As BuilderUIFind
        m_Main.menuSearchFind.PerformClick()
        Application.DoEvents()
        Return m_Main.OwnedForms.OfType(Of BuilderUIFind)().Last()
    End Function

    <Fact>
    Public Sub FindSelectsHighlightsAndBookmarks()
        Dim Editor As CodeBox = BuilderUI.frmGrammar.txtGrammar
        Editor.Text = "<A> ::= a" & vbLf & "<B> ::= b" & vbLf & "<a> ::= <A> a"
        Dim Find As BuilderUIFind = OpenFind()

        Find.txtFind.Text = "<a>"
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
        Assert.Equal(-1, Editor.HighlightStart)
        Assert.Equal("a", BuilderUI.FindLast)
        Assert.Equal("<a>", OpenFind().txtFind.Text)
        Editor.SelectRange(0, 0)
        Assert.Equal("a", OpenFind().txtFind.Text)

        Editor.SelectRange(10, 5)
        Assert.Equal("<B> :", OpenFind().txtFind.Text)
    End Sub

End Class
