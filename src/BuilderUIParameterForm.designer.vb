<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BuilderUIParameterForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BuilderUIParameterForm))
        Me.tblParameters = New CodeTable
        Me.colName = New CodeTable.Column
        Me.colValue = New CodeTable.Column
        Me.SuspendLayout()
        '
        'tblParameters
        '
        Me.tblParameters.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tblParameters.ColumnPadding = 5
        Me.tblParameters.Columns.Add(Me.colName)
        Me.tblParameters.Columns.Add(Me.colValue)
        Me.tblParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblParameters.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblParameters.GridColumnColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tblParameters.GridRowColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tblParameters.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblParameters.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblParameters.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblParameters.HeaderPadding = 4
        Me.tblParameters.Location = New System.Drawing.Point(8, 8)
        Me.tblParameters.Mode = CodeTable.SelectionMode.Highlight
        Me.tblParameters.Name = "tblParameters"
        Me.tblParameters.RowMinHeight = 0
        Me.tblParameters.RowPadding = 5
        Me.tblParameters.SelectMax = 0
        Me.tblParameters.Size = New System.Drawing.Size(516, 259)
        Me.tblParameters.TabIndex = 0
        Me.tblParameters.TableBackColor = System.Drawing.Color.White
        '
        'colName
        '
        Me.colName.Align = CodeTable.ColumnAlign.Left
        Me.colName.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colName.ExpandToContents = True
        Me.colName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colName.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colName.MinWidth = 50
        Me.colName.Resizable = True
        Me.colName.Title = "Name"
        Me.colName.Width = 100
        '
        'colValue
        '
        Me.colValue.Align = CodeTable.ColumnAlign.Left
        Me.colValue.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colValue.ExpandToContents = True
        Me.colValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.colValue.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colValue.MinWidth = 50
        Me.colValue.Resizable = True
        Me.colValue.Title = "Value"
        Me.colValue.Width = 200
        '
        'BuilderUIParameterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 275)
        Me.Controls.Add(Me.tblParameters)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "BuilderUIParameterForm"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.Text = "Parameters"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblParameters As CodeTable
    Friend colName As CodeTable.Column
    Friend colValue As CodeTable.Column
End Class
