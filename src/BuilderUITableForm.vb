''' <summary>
''' A window that shows one of the builder's tables in a <c>CodeTable</c>.
''' </summary>
Public Class BuilderUITableForm
    Inherits System.Windows.Forms.Form
    Implements BuilderUI.IUpdateForm

    Friend WithEvents tblData As CodeTable
    ''' <summary>
    ''' Adds the table's rows; UpdateData empties the table before each call, so the rows are
    ''' rebuilt each time.
    ''' </summary>
    Private m_Load As Action(Of CodeTable)

    ''' <param name="Load">Adds the table's rows.</param>
    ''' <param name="Columns">The columns' titles and widths, in pairs.</param>
    Public Sub New(ByVal Title As String, ByVal Load As Action(Of CodeTable), ByVal ParamArray Columns() As Object)
        MyBase.New()
        Me.tblData = New CodeTable
        Me.tblData.Dock = DockStyle.Fill
        Me.tblData.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        Me.tblData.Mode = CodeTable.SelectionMode.Highlight
        Me.tblData.ColumnPadding = 5
        Me.tblData.Font = New Font("Arial", 9.0!)
        Me.tblData.HeaderPadding = 4
        ' The columns come in title and width pairs, so ("Name", 100, "Value", 300) gives two
        ' columns and the array needs an even length.
        For Index As Integer = 0 To Columns.Length - 1 Step 2
            Me.tblData.Columns.Add(New CodeTable.Column(Columns(Index), CodeTable.ColumnAlign.Left, , Columns(Index + 1), True, True))
        Next
        Me.Controls.Add(Me.tblData)
        Me.Padding = New Padding(8)
        Me.ClientSize = New Size(532, 275)
        Me.Text = Title
        m_Load = Load
    End Sub

#Region " IUpdateForm Methods "

    ''' <summary>
    ''' There is nothing to refresh; the rows change only through UpdateData.
    ''' </summary>
    Public Sub RefreshControls() Implements BuilderUI.IUpdateForm.RefreshControls

    End Sub

    Public Sub UpdateData() Implements BuilderUI.IUpdateForm.UpdateData
        Me.tblData.ClearRows()
        m_Load(Me.tblData)
    End Sub

#End Region

    Private Sub BuilderUITableForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Fills the table when the window first loads.
        UpdateData()
    End Sub

End Class
