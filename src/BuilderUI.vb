''' <summary>
''' The program's start and the state its windows share.
''' </summary>
Public Module BuilderUI

    ''' <summary>
    ''' A child window that shows the builder's data.
    ''' </summary>
    Public Interface IUpdateForm
        ''' <summary>Updates the window's controls to the program's state.</summary>
        Sub RefreshControls()
        ''' <summary>Reloads the window's data from the builder.</summary>
        Sub UpdateData()
    End Interface

    ''' <summary>
    ''' The last text searched for.
    ''' </summary>
    Public FindLast As String = ""

    ''' <summary>
    ''' The Grammar window.
    ''' </summary>
    Public frmGrammar As BuilderUIGrammarForm

    ''' <summary>
    ''' Tells the user something in a message box with a title.
    ''' </summary>
    Public Say As Action(Of String, String) = Sub(Text, Title) MessageBox.Show(Text, Title)

    ''' <summary>
    ''' Asks the user a question that has Yes, No and Cancel for answers.
    ''' </summary>
    Public Ask As Func(Of String, String, DialogResult) = Function(Text, Title) MessageBox.Show(Text, Title, MessageBoxButtons.YesNoCancel)

    ''' <summary>
    ''' Asks the user for a line of text; "" when the user cancels.
    ''' </summary>
    Public AskText As Func(Of String, String, String) = Function(Prompt, Title) InputBox(Prompt, Title)

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New BuilderUIMainForm)
    End Sub

End Module
