''' <summary>
''' The Grammar window: the editor of the grammar's text.
''' </summary>
Public Class BuilderUIGrammarForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtGrammar As CodeBox

    Public Sub New()
        MyBase.New()
        Me.txtGrammar = New CodeBox
        Me.txtGrammar.Dock = DockStyle.Fill
        Me.Controls.Add(Me.txtGrammar)
        Me.ClientSize = New Size(600, 360)
        Me.Text = "Grammar"
    End Sub

End Class
