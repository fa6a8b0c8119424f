' Lists each builder parameter as a name and value row in a table, rebuilding the table when the
' form loads and whenever UpdateData is called.
Imports System.Windows.Forms

Public Class BuilderUIParameterForm
    Implements BuilderUI.IUpdateForm

#Region " IUpdateForm Methods "

    Public Sub RefreshControls() Implements BuilderUI.IUpdateForm.RefreshControls

    End Sub

    Public Sub UpdateData() Implements BuilderUI.IUpdateForm.UpdateData

        LoadParameterTable()

    End Sub

#End Region

#Region " Private Methods "

    Public Sub LoadParameterTable()
        ' Clearing first keeps repeated loads from duplicating rows.
        Me.tblParameters.ClearRows()

        ' With no parameters the loop is skipped and the table stays empty.
        For i As Integer = 0 To Builder.Parameters.Count - 1
            With Builder.Parameters(i)
                Me.tblParameters.Add( _
                    .Name, _
                    .Value)
            End With

        Next
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub BuilderUIParameterForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadParameterTable()
    End Sub

#End Region

End Class
