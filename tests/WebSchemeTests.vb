''' <summary>
''' The web colour scheme: the colours of its entries, and its copy.
''' </summary>
Public Class WebSchemeTests

    <Fact>
    Public Sub ColorsComeFromTheEntriesAndBadOnesGiveBlack()
        Dim Scheme As New WebScheme
        ' Entries are reached by section and key, and a colour is written as "R,G,B".
        Scheme("Text", "Keyword").Value = "255,128,0"
        Assert.Equal(Color.FromArgb(255, 128, 0), Scheme.ToColor("Text", "Keyword"))
        Assert.Equal("#FF8000", Scheme.ToWebColor("Text", "Keyword"))
        ' ToRGB puts red in the low byte: 255 + 128 × 256 + 0 × 65536 = 33023.
        Assert.Equal(33023, Scheme.ToRGB("Text", "Keyword"))

        Scheme("Text", "Wide").Value = "256,0,0"
        Scheme("Text", "Short").Value = "10,20"
        ' A part above 255, a value with only two parts, and a key that was never set all give
        ' Black.
        For Each Key As String In {"Wide", "Short", "Missing"}
            Assert.Equal(Color.Black, Scheme.ToColor("Text", Key))
        Next
    End Sub

    <Fact>
    Public Sub CopyIsIndependentAndStartsUnmodified()
        Dim Schemes As New WebSchemeList
        Schemes.Add(New WebScheme With {.Name = "Night", .FileName = "night.cof", .Modified = True})
        ' Add returns the index of the added scheme, here 1.
        Assert.Equal(1, Schemes.Add(New WebScheme With {.Modified = True}))
        Schemes(0)("Text", "Back").Value = "0,0,0"
        ' Copy takes the name, file name and entries of the other scheme and leaves the copy
        ' unmodified.
        Schemes(1).Copy(Schemes(0))
        Assert.Equal({"Night", "night.cof", "0,0,0"}, {Schemes(1).Name, Schemes(1).FileName, Schemes(1)("Text", "Back").Value})
        Assert.False(Schemes(1).Modified)

        ' The entries are copied, not shared: changing the copy's value leaves the source at
        ' "0,0,0".
        Schemes(1)("Text", "Back").Value = "1,1,1"
        Assert.Equal("0,0,0", Schemes(0)("Text", "Back").Value)
    End Sub

End Class
