''' <summary>
''' One test a job: open, store a player's edits, character 16's extra field, save, backup and
''' validation, through the modules and ClassChar as Form1 calls them, and Form1 for a refused save.
''' </summary>
Public Class JobTests
    ' Player 0 is character 16 with stocks 3 and 7, player 1 holds stock 7, player 2 none.
    Private ReadOnly ids() As Integer = {16, 2, 5}
    ''' <summary>
    ''' Each inner array alternates stock id and holding, so player 0's record carries two 16-byte
    ''' stock entries, player 1's one and player 2's none.
    ''' </summary>
    Private ReadOnly holdings()() As Integer = {New Integer() {3, 500, 7, 200}, New Integer() {7, 300}, New Integer() {}}
    ''' <summary>
    ''' Kept unedited so that the tests can measure buffer growth and compare saved files against
    ''' it.
    ''' </summary>
    Private ReadOnly original As Byte() = MakeSave(ids, holdings, 9)
    Private buffer As IO.MemoryStream
    Private offsets() As Long
    Private players() As ClassChar

    Public Sub New()
        ' Each test gets a fresh instance, so every test edits its own in-memory copy of a new
        ' temporary save and starts from the same offsets.
        loadFileToMemory(TempSave(original), buffer)
        players = LoadPlayers(buffer, offsets)
    End Sub

    ''' <summary>Form1's saveInfoToClass call with the fields a test doesn't vary held fixed.</summary>
    Private Function SaveChange(ByVal player As Integer, ByVal idIndex As Long, ByVal cash As Long, ByVal secu As Long, ByVal stocks() As Long) As Integer
        ' The return value is the change in the record's byte length. For example, going from two
        ' stock entries to three returns 16.
        Return players(player).saveChange(buffer, idIndex, 1, 0, cash, 0, 0, 10 + player, 0, 0, 0, 0, 0, secu, 0, 0, 0, _
                                          New Long() {3, 0, 0, 0, 0, 0, 0, 0}, stocks)
    End Function

    ''' <summary>
    ''' Turns (id, amount) pairs into the 16-slot holding array that saveChange takes, with unlisted
    ''' ids left at 0. For example, Stocks(12, 50) sets only slot 12 to 50.
    ''' </summary>
    Private Shared Function Stocks(ByVal ParamArray pairs() As Long) As Long()
        Dim result(15) As Long
        For k As Integer = 0 To pairs.Length - 1 Step 2
            result(CInt(pairs(k))) = pairs(k + 1)
        Next
        Return result
    End Function

    <Fact>
    Public Sub OpenReadsEachPlayerAfterTheExtraFieldAndTheStockName()
        ' Player 0 is character 16 with two entries, so player 1 starts 492 + 2 * 16 + 4 bytes
        ' after it.
        Assert.Equal(RecordStart(3) + 492 + 32 + 4, offsets(1))
        Assert.Equal(offsets(1) + 492 + 16, offsets(2))
        Assert.Equal(2L, players(0).getStockTotal)
        Assert.Equal(200L, players(0).getStockHoldNo(7))
        Assert.Contains("Cash: 2000", players(1).cString)
        Assert.Equal(300L, players(1).getStockHoldNo(7))
        Assert.Contains("Location: 12", players(2).cString)
        ' The 8-byte name field holds 4 bytes of Big5, which read as two characters, then 4 zero
        ' bytes.
        Assert.Equal("大富" & New String(Chr(0), 4), getBinaryString(buffer, &HE0 + 12 * 3, 8))
    End Sub

    <Fact>
    Public Sub StoringEditsResizesTheStockEntriesAndMovesLaterPlayers()
        ' idIndex 15 keeps character 16. Adding stock 12 makes three entries, so the record grows
        ' by one 16-byte entry.
        Dim grown As Integer = SaveChange(0, 15, 4321, 8, Stocks(3, 500, 7, 200, 12, 50))
        Assert.Equal(16L, grown)
        Assert.Equal(original.Length + 16, buffer.Length)
        ' Reading the record anew must give the same text as the ClassChar that saveChange
        ' updated.
        Dim fresh As ClassChar = ReadPlayer(buffer, 0, offsets(0))
        Assert.Equal(players(0).cString, fresh.cString)
        Assert.Contains("Cash: 4321", fresh.cString)
        Assert.Contains("duel: 1", fresh.cString)
        Assert.Equal(50L, fresh.getStockHoldNo(12))
        ' The secu field follows the three entries now.
        Assert.Equal(8L, ReadBufferNum(buffer, offsets(0) + 492 + 48, 4))

        ' Player 1's record now lies 16 bytes later, so its stored offset must move before it
        ' writes.
        players(1).updateOffset(grown)
        Assert.Equal(0L, SaveChange(1, 1, 7777, -1, Stocks(7, 300)))
        Assert.Contains("Cash: 7777", ReadPlayer(buffer, 1, offsets(1) + grown).cString)

        ' Only stock 12 remains, so three entries shrink to one: -32 bytes, which is 16 below the
        ' original two.
        Assert.Equal(-32L, SaveChange(0, 15, 4321, 8, Stocks(12, 50)))
        Assert.Equal(original.Length - 16, buffer.Length)
        fresh = ReadPlayer(buffer, 0, offsets(0))
        Assert.Equal(1L, fresh.getStockTotal)
        Assert.Equal(0L, fresh.getStockHoldNo(3))
        Assert.Equal(50L, fresh.getStockHoldNo(12))
        Assert.Equal(8L, ReadBufferNum(buffer, offsets(0) + 492 + 16, 4))
        ' Player 1 moved +16 and then -32, so it now sits 16 bytes before its first offset.
        Assert.Contains("Cash: 7777", ReadPlayer(buffer, 1, offsets(1) - 16).cString)
    End Sub

    <Fact>
    Public Sub BecomingCharacter16InsertsTheExtraFieldAndLeavingRemovesIt()
        ' Switching player 1 to character 16 inserts the 4-byte secu field after its single entry.
        Assert.Equal(4L, SaveChange(1, 15, 2000, 5, Stocks(7, 300)))
        Assert.Equal(original.Length + 4, buffer.Length)
        Assert.Equal(5L, ReadBufferNum(buffer, offsets(1) + 492 + 16, 4))
        ' Both id tables for player 1 now hold 16.
        Assert.Equal(16L, ReadBufferNum(buffer, &H88 + 12, 4))
        Assert.Equal(16L, ReadBufferNum(buffer, &H24 + 4, 4))
        ' Player 2's record shifted by the 4 inserted bytes, and its cash sits at +72.
        Assert.Equal(3000L, ReadBufferNum(buffer, offsets(2) + 4 + 72, 4))

        ' After player 0 grows, the moved record still writes its field after its own entries.
        Assert.Equal(16L, SaveChange(0, 15, 1000, 9, Stocks(3, 500, 7, 200, 12, 50)))
        players(1).updateOffset(16)
        Assert.Equal(0L, SaveChange(1, 15, 2000, 6, Stocks(7, 300)))
        Assert.Equal(6L, ReadBufferNum(buffer, offsets(1) + 16 + 492 + 16, 4))

        ' Leaving character 16 removes the 4-byte field, while player 0's 16-byte growth stays.
        Assert.Equal(-4L, SaveChange(1, 1, 2000, -1, Stocks(7, 300)))
        Assert.Equal(original.Length + 16, buffer.Length)
        Assert.Equal(2L, ReadBufferNum(buffer, &H88 + 12, 4))
        Assert.Equal(3000L, ReadBufferNum(buffer, offsets(2) + 16 + 72, 4))
    End Sub

    <Fact>
    Public Sub SaveFindsTopHoldersAndWritesTheWholeBuffer()
        ' With a tie, the first of the largest holdings wins (index 1). When all are zero, nobody
        ' is top.
        Assert.Equal(1L, whoIsTop(New Long() {5, 9, 9}))
        Assert.Equal(-1, whoIsTop(New Long() {0, 0, 0}))

        Dim path As String = TempSave(New Byte() {})
        ' A nonzero position shows that saveFile writes the whole buffer, not just from the
        ' position onward.
        buffer.Position = 100
        Assert.True(saveFile(buffer, path))
        Assert.Equal(original, IO.File.ReadAllBytes(path))

        ' File > Save with a field that fails validation writes nothing and says so.
        Dim captions As New List(Of String)
        Using form As Form1 = OpenInForm(path, captions)
            ' Text that isn't digits makes isLong fail during File > Save.
            form.tbxCash.Text = "abc"
            form.mnuFileSave.PerformClick()
        End Using
        ' Exactly one message box appears, and the file keeps its bytes.
        Assert.Equal(New String() {"無法儲存"}, captions)
        Assert.Equal(original, IO.File.ReadAllBytes(path))
    End Sub

    <Fact>
    Public Sub BackupCopiesToBakAndOverwritesAnOlderOne()
        Dim path As String = TempSave(New Byte() {1})
        Assert.True(backupFile(path, path & ".bak"))
        IO.File.WriteAllBytes(path, New Byte() {2, 3})
        ' The second backup replaces the existing .bak instead of failing.
        Assert.True(backupFile(path, path & ".bak"))
        Assert.Equal(New Byte() {2, 3}, IO.File.ReadAllBytes(path & ".bak"))
    End Sub

    <Fact>
    Public Sub ValidationClampsDigitsAndRejectsOtherText()
        Dim box As New TextBox With {.Text = "150"}
        ' Values above the maximum are clamped and accepted, and the box stays white.
        Assert.True(isLong(box, 0, 99))
        Assert.Equal("99", box.Text)
        Assert.Equal(Color.White, box.BackColor)
        ' Twenty nines exceed the Long range, yet they are still clamped to 99.
        box.Text = New String("9"c, 20)
        Assert.True(isLong(box, 0, 99))
        Assert.Equal("99", box.Text)
        ' An empty string, a sign and a decimal point are all rejected and turn the box red.
        For Each bad As String In {"", "-5", "1.5"}
            box.Text = bad
            Assert.False(isLong(box, 0, 99))
            Assert.Equal(Color.Red, box.BackColor)
        Next

        Dim cmb As New ComboBox
        cmb.Items.AddRange(New Object() {"步行", "單車"})
        cmb.Text = "單車"
        Assert.True(chkDataInCmb(cmb))
        ' Only an exact item matches; a prefix of "單車" fails.
        cmb.Text = "單"
        Assert.False(chkDataInCmb(cmb))
        Assert.Equal(Color.Red, cmb.BackColor)
    End Sub
End Class
