''' <summary>
''' The rules the jobs rest on: number format, double-byte names, resizing the buffer, card slots
''' and what a player's record shows on the form.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub NumbersAreLittleEndianBothWays()
        ' Little endian: 16 + 39 * 256 = 10000.
        Assert.Equal(10000L, CNum(New Byte() {16, 39}))
        Assert.Equal(New Byte() {16, 39}, numToFileFormat(10000, 2))
        Assert.Equal(New Byte() {4, 3, 2, 1}, numToFileFormat(&H1020304, 4))
        ' Four bytes of 255 hold the unsigned maximum.
        Assert.Equal(New Byte() {255, 255, 255, 255}, numToFileFormat(&HFFFFFFFFL, 4))
        Dim ms As New IO.MemoryStream(New Byte() {9, 255, 255, 255, 255, 7})
        ' The read is unsigned, so the four 255 bytes give 4294967295, not -1.
        Assert.Equal(&HFFFFFFFFL, ReadBufferNum(ms, 1, 4))
        WriteBufferNum(ms, 1, &H1020304, 4)
        ' Only the four bytes at offset 1 change; 9 and 7 around them stay.
        Assert.Equal(New Byte() {9, 4, 3, 2, 1, 7}, ms.ToArray())
    End Sub

    <Fact>
    Public Sub DoubleByteNamesStayInsideTheirField()
        Dim ms As New IO.MemoryStream(New Byte() {&H41, &HA4, &H6A})
        ' &HA4 &H6A are the Big5 bytes of "大", so two bytes give one character.
        Assert.Equal("大", getBinaryString(ms, 1, 2))
        ' The lead byte in the last position is taken alone and its partner is left unread.
        Dim name As String = getBinaryString(ms, 0, 2)
        Assert.Equal(2, name.Length)
        Assert.Equal("A"c, name(0))
        ' Reading stops at the field's end, offset 0 + 2.
        Assert.Equal(2L, ms.Position)
    End Sub

    ''' <summary>
    ''' Each byte equals its index, so any shift shows in the values.
    ''' </summary>
    Private Shared Function Counting(ByVal length As Integer) As IO.MemoryStream
        Dim data(length - 1) As Byte
        For i As Integer = 0 To length - 1
            data(i) = CByte(i)
        Next
        Return New IO.MemoryStream(data)
    End Function

    Private Shared Function Slice(ByVal ms As IO.MemoryStream, ByVal start As Integer, ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Array.Copy(ms.ToArray(), start, data, 0, count)
        Return data
    End Function

    <Fact>
    Public Sub InsertingAndRemovingKeepTheBytesAroundTheCut()
        Dim added As Byte() = {200, 201, 202, 203, 204, 205, 206, 207}
        ' Inserting 8 bytes at 40 keeps bytes 0–39 in place and moves the old 40–99 to 48–107.
        Dim grown As IO.MemoryStream = insertDataToMS(Counting(100), 40, added)
        Assert.Equal(108L, grown.Length)
        Assert.Equal(Slice(Counting(40), 0, 40), Slice(grown, 0, 40))
        Assert.Equal(added, Slice(grown, 40, 8))
        Assert.Equal(Slice(Counting(100), 40, 60), Slice(grown, 48, 60))
        Assert.Equal(added, Slice(insertDataToMS(Counting(100), 0, added), 0, 8))

        ' Removing 8 bytes at 40 moves the old bytes 48–99 to positions 40–91.
        Dim shrunk As IO.MemoryStream = removeDataFromMS(Counting(100), 40, 8)
        Assert.Equal(92L, shrunk.Length)
        Assert.Equal(Slice(Counting(40), 0, 40), Slice(shrunk, 0, 40))
        Assert.Equal(Slice(Counting(100), 48, 52), Slice(shrunk, 40, 52))
        ' Removing at 0 leaves the bytes 8 to 99.
        Assert.Equal(Slice(Counting(100), 8, 92), removeDataFromMS(Counting(100), 0, 8).ToArray())
    End Sub

    <Fact>
    Public Sub CardsAboveFortyNineReadAsEmptyAndEmptySlotsAreWrittenAsAllOnes()
        ' Character 3 with no stocks, so no secu field follows the record. Card slot 0 holds 3 and
        ' slot 1 holds 60.
        Dim buffer As New IO.MemoryStream(MakeSave({3}, {New Integer() {}}, 0))
        Dim offsets() As Long
        Dim player As ClassChar = LoadPlayers(buffer, offsets)(0)
        Assert.Contains("<CARD0>: 3", player.cString)
        ' Card 60 is above 49, so it shows as 0.
        Assert.Contains("<CARD1>: 0", player.cString)
        player.saveCharBuffer(buffer)
        Assert.Equal(3L, ReadBufferNum(buffer, offsets(0) + 108, 4))
        ' The slot read as empty is written back as &HFFFFFFFF rather than as 60 or 0.
        Assert.Equal(&HFFFFFFFFL, ReadBufferNum(buffer, offsets(0) + 112, 4))
    End Sub

    <Fact>
    Public Sub DisplayShowsCombosByIndexAndSecuOnlyForCharacter16()
        ' Player 0 is character 16 with one entry and secu 9; player 1 is character 2.
        Dim buffer As New IO.MemoryStream(MakeSave({16, 2}, {New Integer() {3, 500}, New Integer() {}}, 9))
        Dim offsets() As Long
        Dim players() As ClassChar = LoadPlayers(buffer, offsets)
        Dim combos(5) As ComboBox
        For i As Integer = 0 To 5
            combos(i) = New ComboBox
            combos(i).Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Next
        Dim boxes(9) As TextBox
        For i As Integer = 0 To 9
            boxes(i) = New TextBox
        Next

        ' Fixes the long argument order of displayChar once for both players.
        Dim show = Sub(player As ClassChar) player.displayChar(combos(0), combos(1), combos(2), boxes(0), boxes(1), boxes(2), _
                    boxes(3), boxes(4), boxes(5), combos(3), boxes(6), boxes(7), boxes(8), boxes(9), combos(4), combos(5))

        show(players(0))
        ' Character 16 shows at index 15, and character 2 below at index 1.
        Assert.Equal(15, combos(0).SelectedIndex)
        Assert.Equal(1, combos(1).SelectedIndex)
        Assert.Equal("1000", boxes(1).Text)
        Assert.Equal(0, combos(4).SelectedIndex)
        Assert.Equal("9", boxes(9).Text)
        Assert.True(boxes(9).Enabled)

        show(players(1))
        Assert.Equal(1, combos(0).SelectedIndex)
        ' For characters other than 16, the secu box shows "-" and is disabled.
        Assert.Equal("-", boxes(9).Text)
        Assert.False(boxes(9).Enabled)
    End Sub
End Class
