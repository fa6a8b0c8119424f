Option Strict On
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TorrolinLayoutTable
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' Constains all of our components used with this control.
    ''' </summary>

    Private components As System.ComponentModel.IContainer

    '=BEGIN SECTION: DISPOSE METHOD

    ''' <summary>
    ''' Cleans up any resource being used.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '=END SECTION: DISPOSE METHOD

    '=BEGIN SECTION: COMPONENT DESIGNER GENERATED CODE

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()

        '
        'LayoutTable
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane

    End Sub

    '=END SECTION: COMPONENT DESIGNER GENERATED CODE

End Class
