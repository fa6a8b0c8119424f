''' <summary>
''' A find dialog that searches the grammar editor's text box. On load it binds to that editor and
''' fills the search box from the trimmed selection, or else from the last term kept in
''' BuilderUI.FindLast. Find Next and Bookmark pass the text and case flag to the editor and report
''' the outcome in the message label. Closing clears the editor's highlight and stores the term for
''' the next opening.
''' </summary>
Public Class BuilderUIFind

    ''' <summary>
    ''' Set only in Load; every other handler uses it and relies on Load having run first.
    ''' </summary>
    Private m_Target As CodeBox

#Region " Load and Close "

    Private Sub BuilderUIFind_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_Target.ClearHighlight()
        ' Saved so that the next opening without a selection starts with this term.
        BuilderUI.FindLast = txtFind.Text
    End Sub

    Private Sub BuilderUIFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub BuilderUIFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_Target = BuilderUI.frmGrammar.txtGrammar
        If m_Target.HasSelection Then
            txtFind.Text = m_Target.SelectionText.Trim
        Else
            txtFind.Text = BuilderUI.FindLast
        End If
    End Sub

#End Region

#Region " Events "

    Private Sub txtFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFind.Click

    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        If m_Target.FindNext(txtFind.Text, chkCaseSensitive.Checked) Then
            lblMessage.Text = ""
        Else
            lblMessage.Text = "Search text was not found"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub btnBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBookmark.Click
        Dim nCount As Integer = m_Target.FindBookmarkAll(txtFind.Text, chkCaseSensitive.Checked)
        lblMessage.Text = nCount & " occurrence(s) were bookmarked"
    End Sub

#End Region
  
    Private Sub lblMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMessage.Click

    End Sub
    Private Sub BuilderUIFind_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is set here because the form is visible by the time Shown fires.
        txtFind.Focus()
    End Sub

End Class
