''' <summary>
''' Checks three Modcon helpers on fixed inputs: Roman numeral conversion, the character rule for
''' image file names, and the file-size ceiling measured on a real temporary file.
''' </summary>
Public Class ModconTests
    <Theory>
    <InlineData(1, "I")>
    <InlineData(4, "IV")>
    <InlineData(9, "IX")>
    <InlineData(14, "XIV")>
    <InlineData(40, "XL")>
    <InlineData(1994, "MCMXCIV")>
    Public Sub ToRomanWritesSubtractivePairs(ByVal intnum As Integer, ByVal strroman As String)
        ' Subtractive pairs must win over repeated letters, e.g. 1994 = M (1000) + CM (900) + XC
        ' (90) + IV (4).
        Assert.Equal(strroman, Modcon.ToRoman(intnum))
    End Sub

    <Theory>
    <InlineData("Exhibit 1_a-b.png", True)>
    <InlineData("question.pdf", True)>
    <InlineData("bad#name.png", False)>
    <InlineData("two.dots.png", False)>
    <InlineData("ümlaut.png", False)>
    Public Sub ValidateImagefileAllowsLettersDigitsSpaceHyphenUnderscore(ByVal strname As String, ByVal blnvalid As Boolean)
        ' Only the extension's dot may appear, and a non-ASCII letter such as ü fails like '#'.
        Assert.Equal(blnvalid, Modcon.validate_imagefile(strname))
    End Sub

    <Fact>
    Public Sub CheckforFilesizeRefusesOver20MB()
        Dim strfile As String = Path.GetTempFileName()
        Try
            Using fs As New FileStream(strfile, FileMode.Create)
                ' Exactly 20 × 1024 × 1024 = 20,971,520 bytes must pass and one byte more must
                ' fail, so the limit is inclusive.
                fs.SetLength(20 * 1024 * 1024)
            End Using
            Assert.True(Modcon.checkfor_filesize(strfile))
            Using fs As New FileStream(strfile, FileMode.Create)
                fs.SetLength(20 * 1024 * 1024 + 1)
            End Using
            Assert.False(Modcon.checkfor_filesize(strfile))
        Finally
            File.Delete(strfile)
        End Try
    End Sub
End Class
