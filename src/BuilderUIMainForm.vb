''' <summary>
''' The main window: an MDI parent that holds the Grammar window and the table windows.
''' </summary>
Public Class BuilderUIMainForm

#Region " Load "

    Private Sub BuilderUIMainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BuilderUI.frmGrammar = New BuilderUIGrammarForm
        BuilderUI.frmGrammar.MdiParent = Me
        BuilderUI.frmGrammar.Show()
        ' The window scales its controls to the font once they are laid out, so the state panel
        ' is laid out again over the scaled cells.
        Me.ltStateWizard.NotifyCellChanged()
    End Sub

#End Region

#Region " Search "

    Private Sub menuSearchFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuSearchFind.Click, tsbSearchFind.Click
        BuilderUI.frmGrammar.Activate()
        Dim Find As New BuilderUIFind
        Find.Show(Me)
    End Sub

#End Region

End Class
