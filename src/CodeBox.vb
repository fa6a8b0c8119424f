''' <summary>
''' The grammar editor: a text box beside a margin that shows the bookmarked lines.
''' </summary>
Public Class CodeBox
    Inherits UserControl

    Private Const MARGIN_WIDTH As Integer = 16

    Private WithEvents m_Text As New RichTextBox
    Private WithEvents m_Margin As New Panel
    Private m_Bookmarks As New SortedSet(Of Integer)
    Private m_HighlightStart As Integer = -1
    Private m_HighlightLength As Integer = 0

    Public Sub New()
        MyBase.New()
        m_Text.Dock = DockStyle.Fill
        m_Text.BorderStyle = Windows.Forms.BorderStyle.None
        m_Text.WordWrap = False
        m_Text.AcceptsTab = True
        m_Text.HideSelection = False
        m_Text.Font = New Font(FontFamily.GenericMonospace, 10)
        m_Margin.Dock = DockStyle.Left
        m_Margin.Width = MARGIN_WIDTH
        m_Margin.BackColor = SystemColors.Control
        Me.Controls.Add(m_Text)
        Me.Controls.Add(m_Margin)
    End Sub

#Region " Text and selection "

    <System.ComponentModel.Browsable(True)> _
    Public Overrides Property Text() As String
        Get
            Return m_Text.Text
        End Get
        Set(ByVal Value As String)
            m_Bookmarks.Clear()
            m_HighlightStart = -1
            m_Text.Text = Value
            m_Margin.Invalidate()
        End Set
    End Property

    Public Overrides Property Font() As Font
        Get
            Return m_Text.Font
        End Get
        Set(ByVal Value As Font)
            m_Text.Font = Value
        End Set
    End Property

    Public ReadOnly Property HasSelection() As Boolean
        Get
            Return m_Text.SelectedText.Length > 0
        End Get
    End Property

    Public ReadOnly Property SelectionText() As String
        Get
            Return m_Text.SelectedText
        End Get
    End Property

    ''' <summary>
    ''' Selects a range of the text and scrolls it into view.
    ''' </summary>
    Public Sub SelectRange(ByVal Start As Integer, ByVal Length As Integer)
        m_Text.Select(Start, Length)
        m_Text.ScrollToCaret()
    End Sub

    Public ReadOnly Property SelectionStart() As Integer
        Get
            Return m_Text.SelectionStart
        End Get
    End Property

#End Region

#Region " Find and bookmarks "

    ''' <summary>
    ''' The lines, from 0, that hold a bookmark.
    ''' </summary>
    Public ReadOnly Property Bookmarks() As ICollection(Of Integer)
        Get
            Return m_Bookmarks
        End Get
    End Property

    ''' <summary>
    ''' The line, from 0, of a character.
    ''' </summary>
    Private Function LineOf(ByVal Index As Integer) As Integer
        Return m_Text.Text.Substring(0, Math.Min(Index, m_Text.TextLength)).Count(Function(C) C = vbLf)
    End Function

    Private Function Comparison(ByVal CaseSensitive As Boolean) As StringComparison
        Return If(CaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Selects and highlights the next match after the caret, from the top when none is left.
    ''' </summary>
    ''' <returns>False when the text holds no match.</returns>
    Public Function FindNext(ByVal Text As String, ByVal CaseSensitive As Boolean) As Boolean
        If Text = "" Then Return False
        Dim Source As String = m_Text.Text
        Dim Index As Integer = Source.IndexOf(Text, Math.Min(m_Text.SelectionStart + m_Text.SelectedText.Length, Source.Length), Comparison(CaseSensitive))
        If Index = -1 Then Index = Source.IndexOf(Text, Comparison(CaseSensitive))
        If Index = -1 Then Return False

        ClearHighlight()
        m_Text.Select(Index, Text.Length)
        m_Text.SelectionBackColor = Color.Yellow
        m_HighlightStart = Index
        m_HighlightLength = Text.Length
        m_Text.ScrollToCaret()
        Return True
    End Function

    ''' <summary>
    ''' The start of the highlighted match, or -1 when nothing is highlighted.
    ''' </summary>
    Public ReadOnly Property HighlightStart() As Integer
        Get
            Return m_HighlightStart
        End Get
    End Property

    ''' <summary>
    ''' Removes the find highlight; the selection and the bookmarks stay.
    ''' </summary>
    Public Sub ClearHighlight()
        If m_HighlightStart = -1 Then Exit Sub
        Dim Start As Integer = m_Text.SelectionStart
        Dim Length As Integer = m_Text.SelectedText.Length
        m_Text.Select(Math.Min(m_HighlightStart, m_Text.TextLength), m_HighlightLength)
        m_Text.SelectionBackColor = m_Text.BackColor
        m_Text.Select(Start, Length)
        m_HighlightStart = -1
    End Sub

    ''' <summary>
    ''' Bookmarks every line that holds the text.
    ''' </summary>
    ''' <returns>The number of occurrences.</returns>
    Public Function FindBookmarkAll(ByVal Text As String, ByVal CaseSensitive As Boolean) As Integer
        Dim Count As Integer = 0
        If Text = "" Then Return 0
        Dim Source As String = m_Text.Text
        Dim Index As Integer = Source.IndexOf(Text, Comparison(CaseSensitive))
        Do While Index <> -1
            Count += 1
            m_Bookmarks.Add(LineOf(Index))
            Index = Source.IndexOf(Text, Index + Text.Length, Comparison(CaseSensitive))
        Loop
        m_Margin.Invalidate()
        Return Count
    End Function

    Private Sub m_Margin_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles m_Margin.Paint
        Dim LineHeight As Integer = m_Text.Font.Height
        For Each Line As Integer In m_Bookmarks
            Dim First As Integer = m_Text.GetFirstCharIndexFromLine(Line)
            If First >= 0 Then
                Dim Y As Integer = m_Text.GetPositionFromCharIndex(First).Y
                e.Graphics.FillEllipse(Brushes.SteelBlue, 3, Y + (LineHeight - 10) \ 2, 10, 10)
            End If
        Next
    End Sub

    Private Sub m_Text_Scrolled(ByVal sender As Object, ByVal e As EventArgs) Handles m_Text.VScroll, m_Text.Resize
        m_Margin.Invalidate()
    End Sub

    Private Sub m_Text_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Text.TextChanged
        m_Margin.Invalidate()
        Me.OnTextChanged(e)
    End Sub

#End Region

#Region " Edit commands "

    Public Sub Cut()
        m_Text.Cut()
    End Sub

    Public Sub Copy()
        m_Text.Copy()
    End Sub

    ''' <summary>
    ''' Pastes the clipboard's plain text: its rich text would add a line break.
    ''' </summary>
    Public Sub Paste()
        m_Text.Paste(DataFormats.GetFormat(DataFormats.UnicodeText))
    End Sub

    ''' <summary>
    ''' Deletes the selection.
    ''' </summary>
    Public Sub Delete()
        m_Text.SelectedText = ""
    End Sub

    ''' <summary>
    ''' Replaces the selected text.
    ''' </summary>
    Public Sub ReplaceSelection(ByVal Text As String)
        m_Text.SelectedText = Text
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of a text.
    ''' </summary>
    ''' <returns>The number replaced.</returns>
    Public Function ReplaceAll(ByVal Text As String, ByVal Replacement As String, ByVal CaseSensitive As Boolean) As Integer
        If Text = "" Then Return 0
        Dim Count As Integer = 0
        Dim Source As String = m_Text.Text
        Dim Result As New System.Text.StringBuilder
        Dim Start As Integer = 0
        Dim Index As Integer = Source.IndexOf(Text, Comparison(CaseSensitive))
        Do While Index <> -1
            Count += 1
            Result.Append(Source, Start, Index - Start).Append(Replacement)
            Start = Index + Text.Length
            Index = Source.IndexOf(Text, Start, Comparison(CaseSensitive))
        Loop
        If Count > 0 Then Me.Text = Result.Append(Source.Substring(Start)).ToString()
        Return Count
    End Function

    ''' <summary>
    ''' Moves the caret to the start of a line, from 1, and scrolls it into view.
    ''' </summary>
    ''' <returns>False, moving nothing, when the text has no such line.</returns>
    Public Function GoToLine(ByVal Line As Integer) As Boolean
        If Line < 1 Or Line > m_Text.Lines.Length Then Return False
        SelectRange(m_Text.GetFirstCharIndexFromLine(Line - 1), 0)
        Return True
    End Function

    ''' <summary>
    ''' Changes each line that the selection touches (the caret's line where nothing is selected),
    ''' and selects those lines.
    ''' </summary>
    Public Sub ChangeLines(ByVal Change As Func(Of String(), String()))
        Dim Lines As New List(Of String)(m_Text.Text.Split(CChar(vbLf)))
        Dim First As Integer = LineOf(m_Text.SelectionStart)
        Dim Last As Integer = LineOf(m_Text.SelectionStart + Math.Max(m_Text.SelectedText.Length - 1, 0))
        Dim Changed() As String = Change(Lines.GetRange(First, Last - First + 1).ToArray())
        Lines.RemoveRange(First, Last - First + 1)
        Lines.InsertRange(First, Changed)
        Last = First + Changed.Length - 1
        Me.Text = String.Join(vbLf, Lines)
        Dim Start As Integer = Lines.Take(First).Sum(Function(L) L.Length + 1)
        SelectRange(Start, Lines.Skip(First).Take(Last - First + 1).Sum(Function(L) L.Length + 1) - 1)
    End Sub

#End Region

End Class
