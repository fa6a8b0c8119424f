Namespace My.Resources

    ''' <summary>
    ''' The images of the main window's menus and toolbars, read from Resources.resx.
    ''' </summary>
    Friend Module Resources

        ''' <summary>
        ''' Finds resources stored under the base name "Resources" in the assembly that holds this
        ''' module. It has to stay above the image properties. Shared initializers run in the order
        ''' they are written, and each property below calls GetImage while the module is being set
        ''' up. Placed lower, this field would still be Nothing at that moment, and the module's
        ''' first use would fail.
        ''' </summary>
        Private m_Manager As New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)

        ''' <summary>
        ''' Asks the manager for the named object and casts it to Bitmap. A name with no entry gives
        ''' Nothing, which the property then simply holds. An entry of another type makes CType
        ''' throw, and because this runs during the module's setup, that error surfaces on the
        ''' module's first use.
        ''' </summary>
        Private Function GetImage(ByVal Name As String) As Bitmap
            Return CType(m_Manager.GetObject(Name), Bitmap)
        End Function

        ''' <summary>
        ''' Every image is read once, when any member of the module is first touched, and is then
        ''' kept for the life of the program. Each caller gets the same Bitmap object, so disposing
        ''' of it or drawing on it affects every other user. The string must match its resource key
        ''' exactly, because the manager's default lookup is case-sensitive.
        ''' </summary>
        Friend ReadOnly Property IconAutoAlign As Bitmap = GetImage("IconAutoAlign")
        Friend ReadOnly Property IconBookmark As Bitmap = GetImage("IconBookmark")
        Friend ReadOnly Property IconBookmarkClear As Bitmap = GetImage("IconBookmarkClear")
        Friend ReadOnly Property IconBookmarkDown As Bitmap = GetImage("IconBookmarkDown")
        Friend ReadOnly Property IconBookmarkUp As Bitmap = GetImage("IconBookmarkUp")
        Friend ReadOnly Property IconCharset As Bitmap = GetImage("IconCharset")
        Friend ReadOnly Property IconComment As Bitmap = GetImage("IconComment")
        Friend ReadOnly Property IconContinue As Bitmap = GetImage("IconContinue")
        Friend ReadOnly Property IconCopy As Bitmap = GetImage("IconCopy")
        Friend ReadOnly Property IconCut As Bitmap = GetImage("IconCut")
        Friend ReadOnly Property IconDFA As Bitmap = GetImage("IconDFA")
        Friend ReadOnly Property IconDelete As Bitmap = GetImage("IconDelete")
        Friend ReadOnly Property IconFind As Bitmap = GetImage("IconFind")
        Friend ReadOnly Property IconForward As Bitmap = GetImage("IconForward")
        Friend ReadOnly Property IconGoto As Bitmap = GetImage("IconGoto")
        Friend ReadOnly Property IconGrammar As Bitmap = GetImage("IconGrammar")
        Friend ReadOnly Property IconHelp As Bitmap = GetImage("IconHelp")
        Friend ReadOnly Property IconHomepage As Bitmap = GetImage("IconHomepage")
        Friend ReadOnly Property IconIndent As Bitmap = GetImage("IconIndent")
        Friend ReadOnly Property IconLALR As Bitmap = GetImage("IconLALR")
        Friend ReadOnly Property IconLog As Bitmap = GetImage("IconLog")
        Friend ReadOnly Property IconNew As Bitmap = GetImage("IconNew")
        Friend ReadOnly Property IconOpen As Bitmap = GetImage("IconOpen")
        Friend ReadOnly Property IconParameter As Bitmap = GetImage("IconParameter")
        Friend ReadOnly Property IconPaste As Bitmap = GetImage("IconPaste")
        Friend ReadOnly Property IconPause As Bitmap = GetImage("IconPause")
        Friend ReadOnly Property IconPrint As Bitmap = GetImage("IconPrint")
        Friend ReadOnly Property IconRedo As Bitmap = GetImage("IconRedo")
        Friend ReadOnly Property IconReplace As Bitmap = GetImage("IconReplace")
        Friend ReadOnly Property IconRules As Bitmap = GetImage("IconRules")
        Friend ReadOnly Property IconSave As Bitmap = GetImage("IconSave")
        Friend ReadOnly Property IconSaveTree As Bitmap = GetImage("IconSaveTree")
        Friend ReadOnly Property IconStep As Bitmap = GetImage("IconStep")
        Friend ReadOnly Property IconStop As Bitmap = GetImage("IconStop")
        Friend ReadOnly Property IconSymbol As Bitmap = GetImage("IconSymbol")
        Friend ReadOnly Property IconTest As Bitmap = GetImage("IconTest")
        Friend ReadOnly Property IconTestOpen As Bitmap = GetImage("IconTestOpen")
        Friend ReadOnly Property IconTestSave As Bitmap = GetImage("IconTestSave")
        Friend ReadOnly Property IconTestTrim As Bitmap = GetImage("IconTestTrim")
        Friend ReadOnly Property IconUncomment As Bitmap = GetImage("IconUncomment")
        Friend ReadOnly Property IconUndo As Bitmap = GetImage("IconUndo")
        Friend ReadOnly Property IconUnindent As Bitmap = GetImage("IconUnindent")
        ''' <summary>
        ''' The property name and its key are spelled alike here. Renaming the property alone is
        ''' fine, but the string must keep matching the key in the resource file.
        ''' </summary>
        Friend ReadOnly Property New_Wizrard As Bitmap = GetImage("New_Wizrard")
        Friend ReadOnly Property TestOptions As Bitmap = GetImage("TestOptions")

    End Module

End Namespace
