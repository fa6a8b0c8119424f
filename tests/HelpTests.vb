''' <summary>
''' The Help commands: About, and the web pages handed to the desktop's opener.
''' </summary>
Public Class HelpTests
    Implements IDisposable

    Private m_Main As New BuilderUIMainForm
    Private m_Said As New List(Of String)
    ''' <summary>
    ''' PATH is kept here because a test puts its own folder in front of it, and Dispose restores
    ''' it.
    ''' </summary>
    Private m_Path As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        m_Main.Show()
        ' Each message is recorded as "Title: Text" so that the About test can check the title
        ' too.
        BuilderUI.Say = Sub(Text, Title) m_Said.Add(Title & ": " & Text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("PATH", m_Path)
        m_Main.Close()
    End Sub

    <Fact>
    Public Sub AboutGivesTheVersionAndDescription()
        m_Main.menuHelpAbout.PerformClick()
        Assert.Equal(m_Main.Text & ": Builds LALR parse tables and DFA lexer tables from a grammar and test-parses text with them." & vbLf & "Version 1.0.0.0", m_Said.Single())
    End Sub

    <Fact>
    Public Sub PagesReachTheOpenerOrNameTheirKey()
        ' An opener of the test's own, first on the path, that writes down its address.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
        Dim Opener As String = IO.Path.Combine(Folder, "xdg-open")
        ' The script writes its first argument, the address it was asked to open, to the file
        ' "opened" beside it.
        IO.File.WriteAllText(Opener, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Folder & "/opened""" & vbLf)
        Process.Start("chmod", "+x " & Opener).WaitForExit()
        ' The test folder goes first on the path, so this xdg-open is found before any other.
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & m_Path)

        m_Main.tsbHomePage.PerformClick()
        ' The opener runs as a separate process, so the test polls up to 50 times at 100 ms, about
        ' five seconds, for its output file.
        For Wait As Integer = 1 To 50
            If IO.File.Exists(Folder & "/opened") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("http://localhost/home", IO.File.ReadAllText(Folder & "/opened").Trim())

        m_Main.tsbHelp.PerformClick()
        ' No documentation page is configured, so Help opens nothing and instead says which key to
        ' set.
        Assert.Contains("set the key DocumentationPage", m_Said.Single())
    End Sub

End Class
