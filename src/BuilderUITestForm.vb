''' <summary>
''' The Test window: a text to parse, the parse actions, and a status line.
''' </summary>
Public Class BuilderUITestForm
    Inherits System.Windows.Forms.Form
    Implements BuilderUI.IUpdateForm

    Friend WithEvents txtTest As CodeBox
    Friend WithEvents tblParse As CodeTable
    Friend WithEvents lblStatus As Label
    Friend WithEvents tmrParse As Timer

    ''' <summary>The file the text came from or was saved to; "" before that.</summary>
    Public FileName As String = ""
    Private m_Parser As Builder.TestParser

    Public Sub New()
        MyBase.New()
        Me.txtTest = New CodeBox With {.Dock = DockStyle.Top, .Height = 140}
        Me.tblParse = New CodeTable With {.Dock = DockStyle.Fill, .BorderStyle = Windows.Forms.BorderStyle.Fixed3D, _
                                          .ColumnPadding = 5, .Font = New Font("Arial", 9.0!), .HeaderPadding = 4}
        Me.tblParse.Columns.Add(New CodeTable.Column("Action", CodeTable.ColumnAlign.Left, , 100, True, True))
        Me.tblParse.Columns.Add(New CodeTable.Column("Value", CodeTable.ColumnAlign.Left, , 300, True, True))
        Me.lblStatus = New Label With {.Dock = DockStyle.Bottom, .Height = 20}
        Me.tmrParse = New Timer With {.Interval = 10}
        Me.Controls.Add(Me.tblParse)
        Me.Controls.Add(Me.txtTest)
        Me.Controls.Add(Me.lblStatus)
        Me.ClientSize = New Size(560, 400)
        Me.Text = "Test"
    End Sub

    Public Sub OpenFile(ByVal Path As String)
        Me.txtTest.Text = IO.File.ReadAllText(Path)
        FileName = Path
        Abort()
    End Sub

    Public Sub SaveFile(ByVal Path As String)
        IO.File.WriteAllText(Path, Me.txtTest.Text)
        FileName = Path
    End Sub

    ''' <summary>
    ''' Performs one parse action and adds its row; with no parse under way, starts one over the
    ''' text first. Without complete tables it says so and runs nothing.
    ''' </summary>
    ''' <returns>False once the parse has ended.</returns>
    Public Function DoStep() As Boolean
        If Builder.Stage <> Builder.BuildStage.Complete Then
            Me.tmrParse.Stop()
            Me.lblStatus.Text = "The tables must be built first."
            Return False
        End If
        If m_Parser Is Nothing Then
            m_Parser = New Builder.TestParser(Me.txtTest.Text)
            Me.tblParse.ClearRows()
        End If
        Dim Done As Builder.ParseStep = m_Parser.Step()
        If Done IsNot Nothing Then
            Me.tblParse.Add(System.Text.RegularExpressions.Regex.Replace(Done.Kind.ToString(), "(?<=[a-z])(?=[A-Z])", " "), Done.Describe())
            Me.tblParse.EnsureRowVisible(Me.tblParse.Rows.Count - 1)
        End If
        If m_Parser.Done Then
            Me.tmrParse.Stop()
            Me.lblStatus.Text = If(Done IsNot Nothing AndAlso Done.Kind = Builder.ParseEvent.Accept, "The text was accepted.", "The parse ended in an error.")
            m_Parser = Nothing
            Return False
        End If
        Me.lblStatus.Text = "Parsing..."
        Return True
    End Function

    ''' <summary>
    ''' Runs the actions to Accept or an error, a few at a time so the window stays live.
    ''' </summary>
    Public Sub ParseAll()
        If DoStep() Then Me.tmrParse.Start()
    End Sub

    ''' <summary>
    ''' Stops Parse All where it is; Step or Parse All go on from there.
    ''' </summary>
    Public Sub Pause()
        Me.tmrParse.Stop()
        If m_Parser IsNot Nothing Then Me.lblStatus.Text = "Paused."
    End Sub

    ''' <summary>
    ''' Ends the parse; the next Step or Parse All starts over.
    ''' </summary>
    Public Sub Abort()
        Me.tmrParse.Stop()
        m_Parser = Nothing
        Me.lblStatus.Text = ""
    End Sub

#Region " IUpdateForm Methods "

    Public Sub RefreshControls() Implements BuilderUI.IUpdateForm.RefreshControls

    End Sub

    ''' <summary>
    ''' The tables have changed: the parse ends, so the next Step or Parse All starts over.
    ''' </summary>
    Public Sub UpdateData() Implements BuilderUI.IUpdateForm.UpdateData
        Abort()
    End Sub

#End Region

    Private Sub tmrParse_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrParse.Tick
        For Index As Integer = 1 To 20
            If Not DoStep() Then Exit For
        Next
    End Sub

End Class
