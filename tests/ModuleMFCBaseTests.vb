''' <summary>
''' Checks the MFC_ helpers against fixed inputs, one expected result per assertion. Each assertion
''' pins down an edge case: missing parts, carries, wide characters, out-of-range numbers, empty
''' dates and zero lengths.
''' </summary>
Public Class ModuleMFCBaseTests

    <Fact>
    Public Sub FullPathEndsInOneBackslash()
        Assert.Equal("C:\A\", MFC_FullPath("C:\A"))
        Assert.Equal("C:\A\", MFC_FullPath("C:\A\"))
    End Sub

    <Fact>
    Public Sub PutINIAddsFileSectionsAndKeys()
        Dim INI As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Assert.True(MFC_PutINI("S", "A", "1", INI))
        Assert.True(MFC_PutINI("T", "A", "2", INI))
        Assert.True(MFC_PutINI("S", "B", "3", INI))
        Assert.True(MFC_PutINI("T", "A", "4", INI))
        ' The first call creates the file. A new key joins its existing section, as B=3 does under
        ' S, and a repeated key is replaced, as A=4 is.
        Assert.Equal({"[S]", "A=1", "B=3", "[T]", "A=4"}, File.ReadAllLines(INI))
    End Sub

    <Fact>
    Public Sub TextHelpersFollowTheirExamples()
        Assert.Equal("b", MFC_TextCompart("a,b,c", 2))
        ' A part number past the last part gives empty text.
        Assert.Equal("", MFC_TextCompart("a,b,c", 4))
        Assert.Equal("A010", MFC_TextAddOne("A009"))
        ' The carry lengthens the number: 99 becomes 100.
        Assert.Equal("A100", MFC_TextAddOne("A99"))
        Assert.Equal(" AB ", MFC_TextAddOne(" AB "))
        Assert.Equal("TTT", MFC_TextAmountChar("T", 3))
        ' Full-width digits are narrowed, the comma is dropped, and the full-width stop becomes
        ' the decimal point.
        Assert.Equal("1234.5", MFC_TextConversionToNumeric("１,２３４。５"))
        Assert.Equal("12345", MFC_TextConversionToNumeric("12a345", True))
        Assert.Equal("12:30", MFC_TextConversionToDateTime("１２：３０"))
        ' Matches are counted without overlap, so "aa" counts once in "aaa".
        Assert.Equal(1, MFC_TextIncludeCharCount("aaa", "aa"))
        ' The second comma of "a,b,c" sits at position 4, counting from 1.
        Assert.Equal(4, MFC_TextIncludeCharPositionByCount("a,b,c", ",", 2))
        Assert.Equal("%a%b%c%", MFC_TextWildcard("ab c"))
        Assert.Equal("ab", MFC_TextClearSpace("a　 b"))
        ' "a" counts as 1 byte and "中" as 2.
        Assert.Equal(3, MFC_TextByteCount("a中"))
        Assert.Equal(ChrW(&H201C) & "x" & ChrW(&H201D), MFC_Mark("x"))
        Assert.Equal("&lt;b&gt;", MFC_LtGt("<b>"))
    End Sub

    <Fact>
    Public Sub NumberAndDateConversions()
        Assert.Equal(2, MFC_ToInteger("2.5"))
        Assert.Equal(0, MFC_ToInteger("abc"))
        ' With False, a value beyond the Integer range gives 0.
        Assert.Equal(0, MFC_ToInteger("99999999999", False))
        Assert.True(MFC_CanToDecimal("12.5"))
        ' 1E+40 exceeds the Decimal range.
        Assert.False(MFC_CanToDecimal("1E+40"))
        Assert.Equal(12.5D, MFC_ToDecimal("12.5"))
        ' A midnight time is left off, while any other time is appended.
        Assert.Equal("2024-01-02", MFC_FormatDateTimeByDate(#1/2/2024#))
        Assert.Equal("2024-01-02 03:04:05", MFC_FormatDateTimeByDate(#1/2/2024 3:04:05 AM#))
        Assert.Equal("", MFC_FormatDateTimeByDate(Nothing))
        Assert.Equal("2024-01-02 03:04:05", MFC_FormatDateTimeByText("2024-01-02 03:04:05"))
    End Sub

    <Fact>
    Public Sub ImageMD5HashesOnlyTheImageData()
        Dim Png As New MemoryStream
        Call New Bitmap(40, 38).Save(Png, Imaging.ImageFormat.Png)
        Dim Img As Image = Image.FromStream(Png)
        Dim Data As New MemoryStream
        ' The expected hash covers the image re-saved in its raw format.
        Img.Save(Data, Img.RawFormat)
        Dim Hash() As Byte = Security.Cryptography.MD5.Create().ComputeHash(Data.ToArray())
        Assert.Equal(BitConverter.ToString(Hash).Replace("-", ""), MFC_GetImageMD5(Img))
    End Sub

    <Fact>
    Public Sub RndTextUsesItsCharacterSets()
        For Round As Integer = 1 To 20
            ' With True, the first character is a capital letter other than L or O. The other
            ' seven are such letters or the digits 2 to 9.
            Assert.Matches("^[A-KMNP-Z][A-KMNP-Z2-9]{7}$", MFC_RndText(8, True))
        Next
        Assert.Equal("", MFC_RndText(0, False))
    End Sub

End Class
