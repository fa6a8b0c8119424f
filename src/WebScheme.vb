Option Compare Text

''' <summary>
''' Represents a web color scheme
''' </summary>
Public Class WebScheme : Inherits Settings

    Public FileName As String 'The location on the disk where the COF file is being saved
    Public Modified As Boolean 'Whether the scheme has been modified
    Public Sub New()
        MyBase.New()
        Name = "GOLD Color Scheme"
        FileName = ""
        Modified = False
    End Sub

    ''' <summary>
    ''' Copies the current color scheme from Current to Me
    ''' </summary>
    ''' <param name="Current">The current color scheme</param>
    Public Overloads Sub Copy(ByVal Current As WebScheme)
        FileName = Current.FileName
        ' A fresh copy matches its source, so it starts unmodified.
        Modified = False
        MyBase.Copy(Current)
    End Sub

    'Converts a color component to a two-digit HEX value
    Private Function Hex2(ByRef Value As Short) As String
        Hex2 = Hex(Value)
        ' Pads a single digit, so 10 gives "0A"; components in 0 to 255 never exceed two digits.
        If Hex2.Length Mod 2 = 1 Then Hex2 = "0" & Hex2
    End Function

    ''' <summary>
    ''' Returns the specified color in the .COF file as an RGB value
    ''' </summary>
    ''' <param name="SectionName">The section in the .COF file to check</param>
    ''' <param name="KeyName">The value in the .COF file to check</param>
    Public Function ToRGB(ByVal SectionName, ByVal KeyName) As Integer
        Dim Color As Drawing.Color = ToColor(SectionName, KeyName)
        ' RGB packs red into the low byte, so (255,0,0) gives 255 and (0,0,255) gives 16711680.
        ToRGB = RGB(Color.R, Color.G, Color.B)
    End Function

    ''' <summary>
    ''' Returns the specified color in the .COF file as a web color (#RRGGBB)
    ''' </summary>
    ''' <param name="SectionName">The section in the .COF file to check</param>
    ''' <param name="KeyName">The value in the .COF file to check</param>
    Public Function ToWebColor(ByVal SectionName, ByVal KeyName) As String
        Dim Color As Drawing.Color = ToColor(SectionName, KeyName)
        ' For example, (255,128,0) gives "#FF8000".
        ToWebColor = "#" & Hex2(Color.R) & Hex2(Color.G) & Hex2(Color.B)
    End Function

    ''' <summary>
    ''' Returns the specified color in the .COF file as a Microsoft .NET color
    ''' </summary>
    ''' <param name="SectionName">The section in the .COF file to check</param>
    ''' <param name="KeyName">The value in the .COF file to check</param>
    Public Function ToColor(ByVal SectionName As String, ByVal KeyName As String) As Drawing.Color
        Dim Values() As String
        Dim R, G, B As Integer
        Dim Color As String = Me(SectionName, KeyName).Value
        ' Black is returned whenever the stored value is not exactly three comma-separated parts,
        ' has a component outside 0 to 255, or fails to convert.
        ToColor = Drawing.Color.Black
        Try
            Values = Color.Split(CChar(","))
            If Values.Count = 3 Then
                ' Val reads leading digits and skips spaces, so " 12" gives 12 and non-numeric
                ' text gives 0.
                R = CInt(Val(Values(0)))
                G = CInt(Val(Values(1)))
                B = CInt(Val(Values(2)))
                If R >= 0 And R <= 255 And G >= 0 And G <= 255 And B >= 0 And B <= 255 Then
                    ToColor = Drawing.Color.FromArgb(R, G, B)
                End If
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
    End Function
End Class
