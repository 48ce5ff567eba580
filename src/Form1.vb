''' <summary>
''' Loads a game save file into memory, lets the user edit one player at a time, and writes the
''' buffer back to disk. On open it reads the player count, finds where each variable-length player
''' record starts, and wraps each record in a ClassChar. When the user switches player or saves, the
''' form is validated and its values are passed back through saveChange. Any shift that call returns
''' is applied to every later player's record. Saving also writes, for each stock, the index of its
''' largest holder before the buffer goes to disk. editingPlayer is shared state: -1 means no player
''' is shown yet, and it blocks saving.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Upper bound that validData enforces on cash, saving and loan.
    ''' </summary>
    Private Const cMaxValue As Long = 99999999
    ''' <summary>
    ''' All 32 bits set; mnuFileSave_Click writes this as a four-byte value when whoIsTop reports -1
    ''' for a stock.
    ''' </summary>
    Private Const cFFFFFFFF As Long = &HFFFFFFFFL

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#Region "模組"
    'Save information
    Private saveFileName As String
    'Module
    Private buffer As IO.MemoryStream
    ''' <summary>
    ''' One ClassChar per player, in the same order as cmbPlayer (index 0 is "1P"); the array is
    ''' rebuilt each time a file is opened.
    ''' </summary>
    Private playerArray() As ClassChar
    ''' <summary>
    ''' The eight card combo boxes; generateCardHoldCtrls creates them at load, not the designer.
    ''' </summary>
    Private cmbCardArray(7) As ComboBox
    ''' <summary>
    ''' One label and one text box per stock, made by generateStockHoldCtrls; index i in both arrays
    ''' belongs to stock i in stockArray.
    ''' </summary>
    Private lblStockHoldIDArray(15) As Label
    Private tbxStockHoldNoArray(15) As TextBox

    'Save changed infomation
    Private players As Integer, editingPlayer As Integer = -1

    'Extera information 
    Private p1SaveShow As Long = &H24
    ''' <summary>
    ''' The ID for player i is read at p1SaveShow + 4 * i.
    ''' </summary>
    Private playerSaveShowInterval As Integer = &H4

    ''' <summary>
    ''' The player count is stored at 0x84, and a table of 12-byte entries per player starts at
    ''' 0x88; everything after that table moves with its size.
    ''' </summary>
    Private playerNoOffset As Long = &H84
    Private p1IDOffset As Long = &H88
    Private p1TypeOffset As Long = &H90
    Private playerInfoInterval As Integer = &HC

    ''' <summary>
    ''' These are base offsets; callers add players * playerInfoInterval. Example: with 4 players,
    ''' stock 0's name is at 0xE0 + 48 = 0x110 and stock 1's is 0x37C further on.
    ''' </summary>
    Private stock1NameOffset As Long = &HE0
    Private stockNameInterval As Integer = &H37C
    ''' <summary>
    ''' The first player record starts at locationOffset plus the table size. The offsets below are
    ''' the record's fields, measured from locationOffset, so adding a record's start shift reaches
    ''' the same field in any player.
    ''' </summary>
    Private locationOffset As Long = &H4D90
    Private directionOffset As Long = locationOffset + 4
    Private godTypeOffset As Long = locationOffset + 20
    Private godEffectDayOffset As Long = locationOffset + 40
    Private stepWalkEffectDayOffset As Long = locationOffset + 28
    Private invisibleEffectDayOffset As Long = locationOffset + 48
    Private transportOffset As Long = locationOffset + 60
    Private diceNoOffset As Long = locationOffset + 64
    Private pointOffset As Long = locationOffset + 68
    Private cashOffset As Long = locationOffset + 72
    Private savingOffset As Long = locationOffset + 76
    Private card1Offset As Long = locationOffset + 108
    Private cardInterval As Integer = 4
    Private stockTotalOffset As Long = locationOffset + 140
    Private stock1IDOffset As Long = locationOffset + 144
    Private stock1HoldOffset As Long = locationOffset + 148
    ''' <summary>
    ''' Each holding entry is 16 bytes, with the stock ID first and the count 4 bytes later.
    ''' </summary>
    Private stockHoldInterval As Integer = 16
    ''' <summary>
    ''' A record is 492 bytes plus 16 bytes for each holding entry counted at +140, which is why
    ''' record starts can only be found by walking from the first one.
    ''' </summary>
    Private playerInterval As Integer = 492

    'Information - Game    
    Private godArray() As String = _
            New String() {"財神", "窮神", "衰神", "福神", "土地神", "糊塗神", "警察", _
                        "小偷", "野狗", "四葉草", "寶箱", "路障", "炸彈", "計時炸彈", "機械娃娃"}

    ''' <summary>
    ''' The order matters: the index chosen in a card combo is what saveInfoToClass passes to
    ''' saveChange as that card's value.
    ''' </summary>
    Private cardArray() As String = _
            New String() {"購地卡", "建屋卡", "拆屋卡", "交換卡", "查封卡", "怪獸卡", "機車卡", _
                        "汽車卡", "搖控骰子", "烏龜卡", "轉向卡", "障礙卡", "停留卡", "機械娃娃", _
                        "冬眠卡", "地雷卡", "定時炸彈", "飛彈卡", "核子炸彈", "均貧卡", "均富卡", _
                        "黑卡", "紅卡", "嫁禍卡", "搶奪卡", "送神卡", "查稅卡", "陷害卡", "漲價卡", _
                        "天使卡", "換位卡", "竹蜻蜓", "泡泡卡", "路霸卡", "封印卡", "財神卡", _
                        "窮神卡", "衰神卡", "福神卡", "土地卡", "糊塗卡", "警察卡", "小偷卡", _
                        "野狗卡", "老千卡", "保鏢卡", "鑽石卡", "地王卡", "隱形卡"}
    ''' <summary>
    ''' Filled on each open with 8-byte names read from the buffer.
    ''' </summary>
    Private stockArray(15) As String
#End Region

    '_____________________________________________________________________________________________________
    '涵數範圍&S 名稱存檔B
    '涵數範圍玾Ww}B
    '涵數範圍柬漱〃|
#Region "涵數UI"
    ''' <summary>
    ''' Opens a save file and rebuilds every piece of per-file state: buffer, player offsets, stock
    ''' names, the player list and the ClassChar objects.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            ' Resetting editingPlayer to -1 makes the first selection below only display, without
            ' validating or saving form contents left from a previous file.
            setEnable(True)
            editingPlayer = -1
            'Get file name
            saveFileName = OpenFileDialog1.FileName

            'Read data from file 
            If Not buffer Is Nothing Then buffer.Flush()
            ' Every later read and write goes through buffer; the file itself is touched again
            ' only by saveFile.
            loadFileToMemory(saveFileName, buffer)

            '1.22s?[I
            Me.Text = "大富翁八存檔修改器 - " & (saveFileName)

            '乓ㄨ炊研}l计@q姗
            cArrayToCmb(godArray, cmbGod, True)

            'D妓啪JヘyΑ爹腹
            Dim firstPlayerID As Long = ReadBufferNum(buffer, p1IDOffset, 4)
            ' Four extra bytes are added to a record's length when the table entry for that player
            ' equals &H10.
            Dim secuBytes As Integer = 0

            '簝ヘy计邯姗
            Dim i As Integer
            Dim playerInfoOffset() As Long
            ' The per-player table's size depends on this count, so the first record starts right
            ' after it.
            players = ReadBufferNum(buffer, playerNoOffset, 4)
            ReDim playerInfoOffset(players - 1)
            playerInfoOffset(0) = players * playerInfoInterval + locationOffset

            '[發C1|LLs?[D弗@妓肚姗
            cmbPlayer.Items.Clear()

            Dim stockOffset As Long
            Dim startOffset As Long = players * playerInfoInterval
            For i = 0 To 15
                ' Example: with 2 players, startOffset is 24, so stock 3 is at 0xE0 + 24 + 3 *
                ' 0x37C.
                stockOffset = stock1NameOffset + startOffset + (stockNameInterval * i)
                stockArray(i) = getBinaryString(buffer, stockOffset, 8)
            Next

            cmbPlayer.Items.Add("1P")

            ' Each pass derives record i's start from record i-1: its start, its holding count and
            ' its extra bytes.
            For i = 1 To players - 1

                'Change code to join items
                cmbPlayer.Items.Add((i + 1) & "P")

                'Check plugin
                If ReadBufferNum(buffer, p1IDOffset + (playerInfoInterval * (i - 1)), 4) = &H10 Then
                    ' The test reads table entry i-1, so the extra bytes lengthen the previous
                    ' record.
                    secuBytes = 4
                Else
                    secuBytes = 0
                End If

                'Set offset
                stockOffset = playerInfoOffset(i - 1) + 140
                ' Example: with 4 players, the first record is at 0x4DC0; if it holds 2 entries
                ' and has no extra bytes, the next starts at 0x4DC0 + 492 + 32 = 0x4FCC.
                playerInfoOffset(i) = playerInfoOffset(i - 1) + playerInterval + _
                                    (ReadBufferNum(buffer, stockOffset, 4) * stockHoldInterval) + secuBytes
            Next

            '簝C肚お计@欹爹更陪睿蓼XΑ计
            ReDim playerArray(players - 1)
            ' Each ClassChar gets its record start plus two ID locations: its slot in the list at
            ' p1SaveShow and its table entry.
            For i = 0 To UBound(playerArray)

                ' Diagnostic output only; tbxTest collects a text dump of each player.
                tbxTest.AppendText("<Player " & i & ">")

                '撼|ClassChar瓜癸瓜戈Tgx
                playerArray(i) = New ClassChar(buffer, playerInfoOffset(i))

                '諒嘿ID
                playerArray(i).setID(buffer, p1SaveShow + (playerSaveShowInterval * i), p1IDOffset + (playerInfoInterval * i))

                'Test output
                tbxTest.AppendText(playerArray(i).cString & Environment.NewLine)
            Next

            '[栋J魁腹
            changeStockNameLabel(stockArray)

            'e氦更归XΑ计C
            cmbPlayer.SelectedIndex = 0

        End If
    End Sub

    ''' <summary>
    ''' Runs validData on the current form without writing anything.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If validData() Then
            MessageBox.Show("數據驗證成功")
        Else
            MessageBox.Show("數據驗證失敗，請留意紅色底的部份！")
        End If
    End Sub

    ''' <summary>
    ''' Writes a text dump of the raw buffer to tbxTest. It walks the records by advancing 492 + 16
    ''' * holdings each time, and it does not add the extra bytes that the open routine adds.
    ''' </summary>
    Private Sub readdata()
        Dim i As Integer, startOffset As Long, offset As Long, stockTotal As Long
        'j Add stockholder information
        ']wlugo
        Dim tmpPlayers As Integer
        ' The count is read from the buffer again rather than taken from the players field.
        tmpPlayers = ReadBufferNum(buffer, playerNoOffset, 4)
        tbxTest.AppendText("遊戲人數=" & tmpPlayers & Environment.NewLine)

        For i = 1 To tmpPlayers
            tbxTest.AppendText("Player" & i & ":" & ReadBufferNum(buffer, p1IDOffset + (playerInfoInterval * (i - 1)), 4) & " ")
            tbxTest.AppendText("Player Type:" & ReadBufferNum(buffer, p1TypeOffset + (playerInfoInterval * (i - 1)), 4) & Environment.NewLine)
        Next
        tbxTest.AppendText(Environment.NewLine)

        '魁J计
        Dim stockStartOffset As Long
        stockStartOffset = tmpPlayers * playerInfoInterval
        For i = 0 To 15
            offset = stock1NameOffset + stockStartOffset + (stockNameInterval * i)
            tbxTest.AppendText("Stock " & i & " : " & getBinaryString(buffer, offset, 8) & Environment.NewLine)
        Next
        tbxTest.AppendText(Environment.NewLine)

        '嘿JヘyΑC
        startOffset = tmpPlayers * playerInfoInterval
        Dim z As Integer
        For z = 1 To tmpPlayers
            tbxTest.AppendText("<" & z & "P>" & Environment.NewLine)
            ' Each field is read at its fixed distance from the current record's shift.
            tbxTest.AppendText("Location: " & ReadBufferNum(buffer, locationOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("方向: " & ReadBufferNum(buffer, directionOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("附神: " & ReadBufferNum(buffer, godTypeOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("神有效期: " & ReadBufferNum(buffer, godEffectDayOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("龜步有效期: " & ReadBufferNum(buffer, stepWalkEffectDayOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("隱身有效期: " & ReadBufferNum(buffer, invisibleEffectDayOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("交通工具: " & ReadBufferNum(buffer, transportOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("投骰數量: " & ReadBufferNum(buffer, diceNoOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("點數: " & ReadBufferNum(buffer, pointOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("現金: " & ReadBufferNum(buffer, cashOffset + startOffset, 4) & Environment.NewLine)
            tbxTest.AppendText("畜儲: " & ReadBufferNum(buffer, savingOffset + startOffset, 4) & Environment.NewLine)

            'ョdユ
            stockTotal = ReadBufferNum(buffer, stockTotalOffset + startOffset, 4)
            tbxTest.AppendText("持股量: " & stockTotal & Environment.NewLine)
            '砑怪计匡
            For i = 0 To 7
                offset = card1Offset + startOffset + (i * cardInterval)
                tbxTest.AppendText("卡片" & i & ": " & ReadBufferNum(buffer, offset, 4) & Environment.NewLine)
            Next

            'ぐ鼻
            For i = 1 To stockTotal
                ' Holding i's ID and count sit in entry i-1, each entry 16 bytes after the
                ' previous one.
                offset = startOffset + (stockHoldInterval * (i - 1))
                tbxTest.AppendText("持股ID : " & ReadBufferNum(buffer, stock1IDOffset + offset, 4) & " ")
                tbxTest.AppendText("數量 : " & ReadBufferNum(buffer, stock1HoldOffset + offset, 4) & Environment.NewLine)
            Next
            tbxTest.AppendText(Environment.NewLine)
            tbxTest.AppendText(Environment.NewLine)
            ' Moves to the next record. Example: 3 holdings advance the shift by 48 + 492 = 540
            ' bytes.
            startOffset = startOffset + (stockTotal * stockHoldInterval + playerInterval)
            MessageBox.Show(startOffset)

        Next

    End Sub
    ''' <summary>
    ''' Right after a file opens, editingPlayer is -1, so the first selection reaches changePlayer,
    ''' which only displays the player.
    ''' </summary>
    Private Sub cmbPlayer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPlayer.SelectedIndexChanged
        ' changePlayer's reset to the shown player after a No lands here too, and is no switch.
        If cmbPlayer.SelectedIndex <> editingPlayer Then changePlayer()
    End Sub

    Private Sub cmbPlayer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPlayer.Enter
        ' When chkDataInCmb accepts the combo's contents, the shown player is validated, stored
        ' and displayed again on focus; the colour is then reset to white.
        If chkDataInCmb(cmbPlayer) Then changePlayer()
        cmbPlayer.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Fills every form control from the selected player's ClassChar and records that index in
    ''' editingPlayer. Later saves write back to this player.
    ''' </summary>
    Public Sub displayCharInfo()
        ' Set first, so displayStockHold below and later saves use the same index as the display
        ' calls.
        editingPlayer = cmbPlayer.SelectedIndex

        playerArray(cmbPlayer.SelectedIndex).displayChar(cmbChar, cmbStyle, cmbCtrlType, tbxPoints, tbxCash, tbxSaving, tbxLoan, _
                        tbxLocation, tbxDirection, cmbGod, tbxGodDay, tbxStepWalkDay, tbxInvisibleDay, _
                        tbxSecuDay, cmbTransport, cmbDiceNo)


        playerArray(cmbPlayer.SelectedIndex).displayCard(cmbCardArray)

        playerArray(editingPlayer).displayStockHold(tbxStockHoldNoArray)


    End Sub

    ''' <summary>
    ''' Commits the form to the player being edited, then shows the newly selected player. If
    ''' validation fails, the user chooses between dropping the edits and moving on, or going back.
    ''' With no player shown yet, it only displays.
    ''' </summary>
    Public Sub changePlayer()
        If editingPlayer <> -1 Then
            If validData() Then
                '{片e氦お计戈腑昂
                ' Must run before displayCharInfo, because the display overwrites the form with
                ' the next player's values.
                saveInfoToClass()
                '[命s肚圉戳
                displayCharInfo()
            Else
                '~瞒邯姗
                If MessageBox.Show("該角色部份資料錯誤,無法更新, 你是否還要繼續修改下一角色?", _
                            "資料驗證錯誤", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    'LqXΑ计
                    displayCharInfo()
                Else
                    '簿^LX氦お计
                    cmbPlayer.SelectedIndex = editingPlayer
                End If
            End If
        Else
            'DqX姗
            displayCharInfo()

        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first control that fails, so later fields are not checked. Each bound
    ''' is inclusive; for example, cash 100000000 fails because it is above cMaxValue, and 99999999
    ''' passes.
    ''' </summary>
    Public Function validData() As Boolean
        Dim i As Integer

        'Character infomation
        If (Not isLong(tbxPoints, 0, 65525)) Then Return False
        If (Not isLong(tbxCash, 0, cMaxValue)) Then Return False
        If (Not isLong(tbxSaving, 0, cMaxValue)) Then Return False
        If (Not isLong(tbxLoan, 0, cMaxValue)) Then Return False

        'Status          
        If (Not isLong(tbxLocation, 0, 255)) Then Return False
        If (Not isLong(tbxDirection, 0, 255)) Then Return False

        If (Not isLong(tbxGodDay, 0, 255)) Then Return False
        If (Not isLong(tbxInvisibleDay, 0, 255)) Then Return False
        If (Not isLong(tbxStepWalkDay, 0, 255)) Then Return False

        ' The combo boxes are checked by chkDataInCmb rather than by a numeric range.
        If (Not chkDataInCmb(cmbStyle)) Then Return False
        If (Not chkDataInCmb(cmbCtrlType)) Then Return False
        If (Not chkDataInCmb(cmbTransport)) Then Return False
        If (Not chkDataInCmb(cmbDiceNo)) Then Return False

        ' Only checked when enabled, which happens when character index 15 is selected; otherwise
        ' the box holds placeholder text that is not a number.
        If tbxSecuDay.Enabled Then If (Not isLong(tbxSecuDay, 0, 255)) Then Return False

        'Card & Stock
        For i = 0 To 8 - 1
            If (Not chkDataInCmb(cmbCardArray(i))) Then Return False
        Next

        ' Each of the 16 holding boxes must be between 0 and 10000.
        For i = 0 To 16 - 1
            If (Not isLong(tbxStockHoldNoArray(i), 0, 10000)) Then Return False
        Next

        Return True
    End Function
    ''' <summary>
    ''' Enables every control on the form, then sets the save and backup menu items from enable.
    ''' </summary>
    Public Function setEnable(ByVal enable As Boolean)
        enableForm(Me, True)

        mnuFileSave.Enabled = enable
        mnuFileBackup.Enabled = enable
    End Function
    ''' <summary>
    ''' Copies the form into the player being edited and returns saveChange's result. Call it only
    ''' after validData succeeds, because CLng raises an error on text that is not a number.
    ''' </summary>
    Public Function saveInfoToClass() As Integer
        Dim playerID As Long, _
            transport As Integer, _
            diceNo As Integer, _
            invisibleDay As Long, _
            stepWalkDay As Long, _
            godDay As Long, _
            loan As Long, _
            saving As Long, _
            cash As Long, _
            point As Long, _
            direction As Long, _
            location As Long, _
            Style As Long, _
            secuDay As Long, _
            ctrlType As Long, _
            god As Long
        Dim cardNoArray() As Long, _
            stockNoArray() As Long, i As Integer, _
            offsetChanged As Integer

        ' Combo values are stored as their selected index, so list order defines the saved number.
        playerID = cmbChar.SelectedIndex
        ctrlType = cmbCtrlType.SelectedIndex
        Style = cmbStyle.SelectedIndex
        point = CLng(tbxPoints.Text)
        cash = CLng(tbxCash.Text)
        saving = CLng(tbxSaving.Text)
        loan = CLng(tbxLoan.Text)
        location = CLng(tbxLocation.Text)
        direction = CLng(tbxDirection.Text)
        god = cmbGod.SelectedIndex
        godDay = CLng(tbxGodDay.Text)
        stepWalkDay = CLng(tbxStepWalkDay.Text)
        invisibleDay = CLng(tbxInvisibleDay.Text)
        transport = cmbTransport.SelectedIndex
        diceNo = cmbDiceNo.SelectedIndex
        ' -1 stands in when the field is disabled for the selected character.
        If tbxSecuDay.Enabled Then
            secuDay = CLng(tbxSecuDay.Text)
        Else
            secuDay = -1
        End If

        ReDim cardNoArray(7)
        For i = 0 To 8 - 1
            cardNoArray(i) = cmbCardArray(i).SelectedIndex
        Next

        '獺跑DΩ计
        ReDim stockNoArray(15)
        For i = 0 To 16 - 1
            stockNoArray(i) = CLng(tbxStockHoldNoArray(i).Text)
        Next

        ' saveChange writes into buffer; a non-zero result is treated as a shift in the position
        ' of the records that follow.
        offsetChanged = playerArray(editingPlayer).saveChange(buffer, _
                  playerID, Style, point, _
                  cash, saving, loan, location, _
                  direction, god, godDay, stepWalkDay, _
                  invisibleDay, secuDay, ctrlType, transport, _
                  diceNo, cardNoArray, stockNoArray)

        If offsetChanged Then
            ' Records are laid out in player order, so only players after the edited one move.
            For i = editingPlayer + 1 To players - 1
                playerArray(i).updateOffset(offsetChanged)
            Next i
        End If

        Return offsetChanged
    End Function

#End Region


    '_____________________________________________________________________________________________________
    '涵数范围&S 名称存档B
    '涵数范围玾Ww}B
    '涵数范围柬漱〃|
#Region "砆u"
    '餅⊿
    Private Sub mnuFileBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileBackup.Click
        '逼喷籔癩

        If Not saveFileName = "" Then

            ' Example: game.sav is backed up as game.sav.bak beside it; the message appears only
            ' when backupFile returns True.
            Dim newFileName As String = saveFileName & ".bak"

            If backupFile(saveFileName, newFileName) Then
                MessageBox.Show(String.Format("已成功備份為{0}!", newFileName))
            End If
        End If
    End Sub

    '碞斩
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Closing needs a Yes answer.
        If MessageBox.Show("您真的要離開嗎?", "結束", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    '眤肹
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        ' Does nothing until a player has been displayed, because the form then holds no player's
        ' data.
        If editingPlayer <> -1 Then 'ぃ星甏絏邯姗
            '{翴EU
            If validData() Then

                '{片e邯姗魁昂
                saveInfoToClass()
                'ex计出X龄く肚圉戳
                tbxTest.Text = playerArray(editingPlayer).cString

                '更miぐ鼻
                '牟珹椒qj计
                Dim player As Integer, stock As Integer
                ' For the current stock, holds every player's holding, indexed by player number.
                Dim playerHoldStock(players - 1) As Long
                Dim topStockholder(15) As Integer

                For stock = 0 To 15
                    '肚单唯毫唯nぐ鼻ずq
                    For player = 0 To players - 1
                        playerHoldStock(player) = playerArray(player).getStockHoldNo(stock)
                    Next

                    ' whoIsTop returns a player index or -1, and the result is written 888 bytes
                    ' past the stock's name entry.
                    topStockholder(stock) = whoIsTop(playerHoldStock)

                    '腹乳附甙v
                    Dim stockNameOffset As Long
                    ' Example: with 4 players, stock 2 gives 0xE0 + 48 + 2 * 0x37C + 888 = 0xB80.
                    stockNameOffset = stock1NameOffset + (players * playerInfoInterval) + (stockNameInterval * stock) + 888
                    If topStockholder(stock) = -1 Then
                        WriteBufferNum(buffer, stockNameOffset, cFFFFFFFF, 4)
                    Else
                        WriteBufferNum(buffer, stockNameOffset, topStockholder(stock), 4)
                    End If


                Next

                '磅嘿wΑ
                saveFile(buffer, saveFileName)

                ' Shown after saveFile returns, once the edited player and all 16 top-holder
                ' values have been written.
                MessageBox.Show("存檔完成")
            Else
                ' ~瞅ぃe
                MessageBox.Show("無法儲存! 數據驗證失敗，請留意紅色底的部份！", "無法儲存", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    '闽uXX
    Private Sub mnuAboutEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutEditor.Click

        ' Each click opens another non-modal about window.
        Dim frmAboutEditor As New frmAbout
        frmAboutEditor.Show()

    End Sub

    '戒Ы黍阸苘戒芠心惚
    Private Sub cmbChar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChar.SelectedIndexChanged

        ' Only index 15 uses the extra day field; other characters disable it and show placeholder
        ' text, which validData and saveInfoToClass then skip.
        If cmbChar.SelectedIndex = 15 Then
            tbxSecuDay.Enabled = True
        Else
            tbxSecuDay.Enabled = False
            tbxSecuDay.Text = "不適用"
        End If

    End Sub

    '厩ネdユ篋腹
    Private Sub generateCardHoldCtrls()

        ' Eight combo boxes stacked 25 pixels apart inside grpCardHold, each filled from cardArray
        ' so that list positions line up with card values.
        For i As Integer = 0 To 7

            cmbCardArray(i) = New ComboBox
            cmbCardArray(i).Location = New Point(16, 24 + (25 * i))
            cmbCardArray(i).Size = New Size(120, 20)
            cmbCardArray(i).Visible = True
            grpCardHold.Controls.Add(cmbCardArray(i))

            cArrayToCmb(cardArray, cmbCardArray(i), True)

        Next i

    End Sub
    '厩ネぐ鼻腹
    Private Sub generateStockHoldCtrls()
        Dim i As Integer, y As Integer = 0, xStart As Integer = 16
        Dim tbxXStart As Integer = 96
        For i = 0 To 15


            ' Stocks 8 to 15 go in a second column, starting again at the top.
            If i = 8 Then
                xStart = 176
                tbxXStart = 256
                y = 0
            End If

            lblStockHoldIDArray(i) = New Label
            lblStockHoldIDArray(i).Location = New Point(xStart, 24 + (25 * y))
            lblStockHoldIDArray(i).Size = New Size(70, 18)
            ' Placeholder text until changeStockNameLabel puts in the names read from the file.
            lblStockHoldIDArray(i).Text = "股票" & i

            tbxStockHoldNoArray(i) = New TextBox
            tbxStockHoldNoArray(i).Size = New Size(56, 22)

            ' Text boxes sit 4 pixels above their labels so the two line up visually.
            tbxStockHoldNoArray(i).Location = New Point(tbxXStart, 20 + (25 * y))

            grpStockHold.Controls.Add(lblStockHoldIDArray(i))
            grpStockHold.Controls.Add(tbxStockHoldNoArray(i))

            y = y + 1
        Next i
    End Sub
    '[命sぐ乳
    Private Sub changeStockNameLabel(ByVal stockName() As String)
        ' Needs at least 16 names; stockArray is always sized to 16.
        Dim i As Integer
        For i = 0 To 15
            lblStockHoldIDArray(i).Text = stockName(i)
        Next
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively, so controls inside group boxes are switched too.
    ''' </summary>
    Private Sub enableForm(ByVal ctrlParent As Control, ByVal enable As Boolean)
        Dim ctrl As Control
        For Each ctrl In ctrlParent.Controls
            ctrl.Enabled = enable
            If ctrl.HasChildren = True Then enableForm(ctrl, enable)
        Next
    End Sub

    ''' <summary>
    ''' Sets only Enabled, like enableForm; nested levels are handled by enableForm.
    ''' </summary>
    Private Sub clearForm(ByVal ctrlParent As Control, ByVal enable As Boolean)
        Dim ctrl As Control
        For Each ctrl In ctrlParent.Controls
            ctrl.Enabled = enable
            If ctrl.HasChildren = True Then enableForm(ctrl, enable)
        Next
    End Sub


    ''' <summary>
    ''' The dynamic controls are created before the form is disabled, so they start disabled too
    ''' until a file is opened.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        generateCardHoldCtrls()
        generateStockHoldCtrls()

        enableForm(Me, False)
    End Sub
#End Region

End Class
