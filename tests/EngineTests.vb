''' <summary>
''' Checks the hangman engine on its own: the masked word it reports, how letters match, the miss
''' count and the events it raises. The first test drives a short word through hits, a miss, an
''' empty word and a new word. The second makes seven misses and counts dark pixels after each one
''' to show that the picture grows every time. The seventh miss opens an error box, so that call
''' runs inside Ui, which answers the box.
''' </summary>
Public Class EngineTests

    <Fact>
    Public Sub NoWordCountsNoMissAnEmptyWordKeepsTheRoundAndARepeatedHitChangesNothing()
        Dim hme As New HangManEngine()
        Dim changes As Integer = 0
        AddHandler hme.WordChanged, Sub() changes += 1
        Assert.Equal("", hme.Word)
        Assert.False(hme.CheckLetter("x"c))
        Assert.Equal(0, hme.Misses)
        hme.Word = "casa"
        Assert.True(hme.CheckLetter("c"c))
        Assert.True(hme.CheckLetter("C"c))
        ' Setting the word and both hits raise only one WordChanged between them, so the hit in
        ' the other case matches without a further event.
        Assert.Equal(1, changes)
        Assert.False(hme.CheckLetter("x"c))
        ' An empty word keeps the round, so the masked word and its one miss stay as they were.
        hme.Word = ""
        Assert.Equal("C _ _ _", hme.Word)
        Assert.Equal(1, hme.Misses)
        hme.Word = "mouse"
        Assert.Equal("_ _ _ _ _", hme.Word)
        Assert.Equal(0, hme.Misses)
    End Sub

    <Fact>
    Public Sub EachWrongCallCountsAndDrawsMoreUntilTheSeventhLoses()
        Dim hme As New HangManEngine()
        Dim images As Integer = 0
        Dim losses As Integer = 0
        AddHandler hme.ImageChanged, Sub() images += 1
        AddHandler hme.PlayerLooses, Sub() losses += 1
        hme.Word = "casa"
        Dim ui As New Ui()
        ui.Expect("Erro", "OK")
        Dim drawn As Integer = DarkPixels(hme.GetImage(New Size(300, 200)))
        For i As Integer = 1 To 7
            Assert.Equal(0, losses)
            If i = 7 Then ui.Run(Sub() hme.CheckLetter("x"c)) Else Assert.False(hme.CheckLetter("x"c))
            Dim image As Image = hme.GetImage(New Size(300, 200))
            Assert.Equal(New Size(300, 200), image.Size)
            Dim more As Integer = DarkPixels(image)
            Assert.True(more > drawn, "miss " & i & " draws nothing new")
            drawn = more
        Next
        Assert.Equal(7, images)
        Assert.Equal(1, losses)
        ' A zero or negative size still yields a 1 by 1 image.
        Assert.Equal(New Size(1, 1), hme.GetImage(New Size(0, -5)).Size)
    End Sub

    Private Shared Function DarkPixels(ByVal image As Image) As Integer
        Dim bmp As Bitmap = DirectCast(image, Bitmap)
        Dim count As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                ' A pixel darker than half brightness counts as drawn, so more drawing gives a
                ' larger count.
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then count += 1
            Next
        Next
        Return count
    End Function

End Class
