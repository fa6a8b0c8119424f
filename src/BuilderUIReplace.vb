''' <summary>
''' The Replace dialog: finds a text in the grammar and replaces it.
''' </summary>
Public Class BuilderUIReplace
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFind As New TextBox With {.Location = New Point(8, 24), .Size = New Size(256, 21)}
    Friend WithEvents txtReplace As New TextBox With {.Location = New Point(8, 72), .Size = New Size(256, 21)}
    Friend WithEvents chkCaseSensitive As New CheckBox With {.Location = New Point(8, 104), .Size = New Size(176, 24), .Text = "Match case"}
    Friend WithEvents btnFindNext As New Button With {.Location = New Point(280, 8), .Size = New Size(96, 28), .Text = "Find Next"}
    Friend WithEvents btnReplace As New Button With {.Location = New Point(280, 42), .Size = New Size(96, 28), .Text = "Replace"}
    Friend WithEvents btnReplaceAll As New Button With {.Location = New Point(280, 76), .Size = New Size(96, 28), .Text = "Replace All"}
    Friend WithEvents btnClose As New Button With {.Location = New Point(280, 110), .Size = New Size(96, 28), .Text = "Close"}
    Friend WithEvents lblMessage As New Label With {.Location = New Point(4, 144), .Size = New Size(376, 24)}

    ''' <summary>
    ''' The grammar editor that the dialog acts on; Load sets it, so every handler and FormClosing
    ''' expect Load to have run.
    ''' </summary>
    Private m_Target As CodeBox

    Public Sub New()
        MyBase.New()
        Me.Controls.AddRange(New Control() {New Label With {.Location = New Point(8, 4), .Size = New Size(100, 18), .Text = "Find:"}, Me.txtFind, _
            New Label With {.Location = New Point(8, 52), .Size = New Size(100, 18), .Text = "Replace with:"}, Me.txtReplace, _
            Me.chkCaseSensitive, Me.btnFindNext, Me.btnReplace, Me.btnReplaceAll, Me.btnClose, Me.lblMessage})
        Me.ClientSize = New Size(383, 172)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        ' KeyPreview lets the form's KeyDown see Escape even when a text box has the focus, and
        ' AcceptButton makes Enter run Find Next.
        Me.KeyPreview = True
        Me.AcceptButton = Me.btnFindNext
        Me.Text = "Replace Text"
    End Sub

#Region " Load and Close "

    Private Sub BuilderUIReplace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_Target = BuilderUI.frmGrammar.txtGrammar
        ' A selection in the editor, trimmed, seeds the Find box; otherwise it takes the last
        ' search text, which FormClosing stores back in BuilderUI.FindLast.
        txtFind.Text = If(m_Target.HasSelection, m_Target.SelectionText.Trim, BuilderUI.FindLast)
    End Sub

    Private Sub BuilderUIReplace_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removes the yellow find highlight so it does not stay in the editor after the dialog
        ' closes.
        m_Target.ClearHighlight()
        BuilderUI.FindLast = txtFind.Text
    End Sub

    Private Sub BuilderUIReplace_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

#End Region

#Region " Events "

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        ' An empty Find box also shows the message, because FindNext returns False for empty text;
        ' on success the label is emptied.
        lblMessage.Text = If(m_Target.FindNext(txtFind.Text, chkCaseSensitive.Checked), "", "Search text was not found")
    End Sub

    ''' <summary>
    ''' Replaces the match that is selected, then finds the next one.
    ''' </summary>
    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        ' Replaces only when the selection already equals the Find text, ignoring case unless
        ' Match case is checked; with Find "abc", a selected "ABC" is replaced when the box is
        ' unchecked, and with nothing matching selected the click only finds.
        If String.Compare(m_Target.SelectionText, txtFind.Text, Not chkCaseSensitive.Checked) = 0 And txtFind.Text <> "" Then
            ' Clears the highlight while it still covers the selected match.
            m_Target.ClearHighlight()
            m_Target.ReplaceSelection(txtReplace.Text)
        End If
        btnFindNext_Click(sender, e)
    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        ' When anything is replaced, the editor's whole text is set again, which also clears its
        ' bookmarks.
        m_Target.ClearHighlight()
        ' Shows the count even when it is 0, as it is for an empty Find box.
        lblMessage.Text = m_Target.ReplaceAll(txtFind.Text, txtReplace.Text, chkCaseSensitive.Checked) & " occurrence(s) were replaced"
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

End Class
