''' <summary>
''' Checks BitReader: numbers read with earlier bytes in the high bits, bad widths and overruns
''' throw with Position left unchanged, and byte and text reads work after aligning.
''' </summary>
Public Class BitReaderTests

    <Fact>
    Public Sub ReadNumberPutsEarlierBytesFirst()
        Dim r As New BitReader(New Byte() {1, 2})
        Assert.Equal(&H102UL, r.ReadNumber(16))
        Assert.Equal(0UL, r.ReadNumber(0))
        Assert.Throws(Of ArgumentException)(Sub() r.ReadNumber(65))
        r.Position = 8
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() r.ReadNumber(9))
        Assert.Equal(8, r.Position)
    End Sub

    <Fact>
    Public Sub ReadsAlignedBytesAndText()
        Dim r As New BitReader(New Byte() {&HFF, 0, &H61, 0, &H62, &H41, &H42})
        r.Position = 5
        ' Position 5 lies inside byte 0, so aligning moves it to bit 8, the start of byte 1.
        r.alignToBB()
        Assert.Equal(8, r.Position)
        r.alignToBB()
        Assert.Equal(8, r.Position)
        ' Only the text after the last NUL is kept.
        Assert.Equal("b", r.ReadDWord())
        Assert.Equal("AB", r.ReadChars(2))
        r.Position = 0
        Assert.Equal(New Byte() {&HFF, 0}, r.ReadBytes(2))
    End Sub

End Class
