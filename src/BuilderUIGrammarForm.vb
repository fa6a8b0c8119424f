''' <summary>
''' The Grammar window: the editor of the grammar's text.
''' </summary>
Public Class BuilderUIGrammarForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtGrammar As CodeBox

    ''' <summary>The grammar's file; "" before it is saved or opened.</summary>
    Public FileName As String = ""

    ''' <summary>True when the text has changed since it was opened or saved.</summary>
    Public Modified As Boolean = False

    Public Sub New()
        MyBase.New()
        Me.txtGrammar = New CodeBox
        Me.txtGrammar.Dock = DockStyle.Fill
        Me.Controls.Add(Me.txtGrammar)
        Me.ClientSize = New Size(600, 360)
        SetFile("")
    End Sub

    ''' <summary>
    ''' Names the grammar's file, unchanged as it stands, in the window's title.
    ''' </summary>
    Public Sub SetFile(ByVal Path As String)
        FileName = Path
        Modified = False
        Me.Text = "Grammar - " & If(Path = "", "Untitled", IO.Path.GetFileName(Path))
    End Sub

    Private Sub txtGrammar_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtGrammar.TextChanged
        Modified = True
    End Sub

    ''' <summary>
    ''' The close box hides the window and keeps the text.
    ''' </summary>
    Private Sub BuilderUIGrammarForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
