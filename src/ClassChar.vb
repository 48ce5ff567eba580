''' <summary>
''' Reads one player record from a save-file byte buffer into fields, shows it on WinForms controls,
''' and writes edits back at the same byte offsets. The constructor reads the fields kept at fixed
''' distances from locationOffset. setID then reads the separate id, style and type block and finds
''' the optional secu field. Both must run before saveChange or saveCharBuffer, which rely on the
''' offsets they set. The saveChange overloads can insert or remove bytes in the stream: the secu
''' field, and, in the longer overload, 16-byte stock entries. They return a size change that the
''' caller can pass to updateOffset on records stored later in the buffer.
''' </summary>
Public Class ClassChar

    ''' <summary>
    ''' The sixteen display names for cmbID, in index order, so combo index id - 1 picks the name
    ''' for ids 1 to 16.
    ''' </summary>
    Private charArray() As String = New String() {"大老千", "萊娜", "錢夫人", "忍太郎", "阿土仔", "孫小美", "舞美拉", "金貝貝", "沙隆巴斯", "烏咪", "金泡泡", "酷娃娃", "伊格魯", "星期三", "詹姆斯", "莎拉公主"}


    ''' <summary>
    ''' Written into a card slot whose value is 0, so an empty slot is stored as all ones instead of
    ''' zero.
    ''' </summary>
    Const cFFFFFFFF As Long = &HFFFFFFFFL

    ' Offset variables
    Private locationOffset As Long
    Private directionOffset As Long
    Private godTypeOffset As Long
    Private godEffectDayOffset As Long
    Private stepWalkEffectDayOffset As Long
    Private invisibleEffectDayOffset As Long
    Private transportOffset As Long
    Private diceNoOffset As Long
    Private pointOffset As Long
    Private cashOffset As Long
    Private savingOffset As Long
    Private loanOffset As Long
    Private card1Offset As Long
    ''' <summary>
    ''' Each card slot is 4 bytes: slot i is at card1Offset + 4 * i, for 8 slots ending before
    ''' locationOffset + 140.
    ''' </summary>
    Private cardInterval As Integer = 4
    Private stockTotalOffset As Long
    Private stock1IDOffset As Long
    Private stock1HoldOffset As Long
    Private SecuOffset As Long
    ''' <summary>
    ''' Each stock entry is 16 bytes, with the stock ID at its start and the holding 4 bytes later.
    ''' Entry i therefore starts at stock1IDOffset + 16 * i.
    ''' </summary>
    Private stockHoldInterval As Integer = 16
    Private saveShowOffset As Long

    ''' <summary>
    ''' True while the 4-byte secu field is present in the buffer. saveChange uses it to decide
    ''' whether to insert or remove that field when id moves to or away from 16.
    ''' </summary>
    Private SPBytesAdded As Boolean = False

    Private pIDOffset As Long
    Private pTypeOffset As Long
    Private pStyleOffset As Long

    'Character properties
    Private id As Long
    Private style As Long
    Private points As Long
    Private cash As Long
    Private saving As Long
    Private loan As Long
    Private location As Long
    Private direction As Long
    Private god As Long
    Private godEffect As Long
    Private stepWalk As Long
    Private invisible As Long
    Private secu As Long
    Private type As Long
    Private transport As Long
    Private diceNo As Long
    Private stockTotal As Long

    ''' <summary>
    ''' Card values by slot; 0 means empty.
    ''' </summary>
    Private cardArray(7) As Long
    ''' <summary>
    ''' Holdings indexed by stock ID 0 to 15, not by entry position; 0 means no entry.
    ''' </summary>
    Private stockHoldArray(15) As Long

    Public Sub New(ByRef buffer As Object, ByVal offset As Long)


        locationOffset = offset
        directionOffset = locationOffset + 4
        godTypeOffset = locationOffset + 20
        godEffectDayOffset = locationOffset + 40
        stepWalkEffectDayOffset = locationOffset + 28
        invisibleEffectDayOffset = locationOffset + 48

        transportOffset = locationOffset + 60
        diceNoOffset = locationOffset + 64
        pointOffset = locationOffset + 68
        cashOffset = locationOffset + 72

        savingOffset = locationOffset + 76
        loanOffset = locationOffset + 80

        card1Offset = locationOffset + 108
        stockTotalOffset = locationOffset + 140
        stock1IDOffset = locationOffset + 144
        stock1HoldOffset = locationOffset + 148


        ' All values are read as 4-byte numbers at fixed distances from the record start. For
        ' example, with offset 1000 the cash field is read at 1072.
        location = ReadBufferNum(buffer, locationOffset, 4)
        direction = ReadBufferNum(buffer, directionOffset, 4)
        god = ReadBufferNum(buffer, godTypeOffset, 4)
        godEffect = ReadBufferNum(buffer, godEffectDayOffset, 4)
        stepWalk = ReadBufferNum(buffer, stepWalkEffectDayOffset, 4)
        invisible = ReadBufferNum(buffer, invisibleEffectDayOffset, 4)


        transport = ReadBufferNum(buffer, transportOffset, 4)
        diceNo = ReadBufferNum(buffer, diceNoOffset, 4)
        points = ReadBufferNum(buffer, pointOffset, 4)
        cash = ReadBufferNum(buffer, cashOffset, 4)
        saving = ReadBufferNum(buffer, savingOffset, 4)
        loan = ReadBufferNum(buffer, loanOffset, 4)

        stockTotal = ReadBufferNum(buffer, stockTotalOffset, 4)

        Dim i As Integer
        Dim j As Long
        Dim temp As Long
        For i = 0 To 7
            offset = card1Offset + (i * cardInterval)
            temp = ReadBufferNum(buffer, offset, 4)
            ' A stored value above 49 is treated as an empty slot, so displayCard always gets an
            ' index from 0 to 49.
            If temp > 49 Then temp = 0
            cardArray(i) = temp
        Next

        For i = 0 To 15
            stockHoldArray(i) = 0

        Next
        If stockTotal > 0 Then

            ' Only the first stockTotal entries exist in the buffer. Each entry's ID is used as
            ' the array index, so an ID outside 0 to 15 throws IndexOutOfRangeException.
            For i = 0 To CInt(stockTotal - 1)
                offset = stockHoldInterval * i
                j = ReadBufferNum(buffer, stock1IDOffset + (offset), 4)
                stockHoldArray(CInt(j)) = ReadBufferNum(buffer, stock1HoldOffset + offset, 4)
            Next
        End If
    End Sub


    ''' <summary>
    ''' The id, style and type block sits apart from the main record: style is at offset + 4 and
    ''' type at offset + 8. The id is also written to saveShowOffset on save. This must run after
    ''' the constructor, because SecuOffset uses locationOffset and stockTotal.
    ''' </summary>
    Public Sub setID(ByRef buffer As Object, ByVal saveShowOffset As Long, ByVal offset As Long)
        Me.saveShowOffset = saveShowOffset
        pIDOffset = offset

        pTypeOffset = pIDOffset + 8
        pStyleOffset = pIDOffset + 4

        id = ReadBufferNum(buffer, pIDOffset, 4)
        type = ReadBufferNum(buffer, pTypeOffset, 4)
        style = ReadBufferNum(buffer, pStyleOffset, 4)
        ' The field follows the 16-byte stock entries: with stockTotal = 2 this gives locationOffset + 524.
        SecuOffset = locationOffset + (stockTotal * stockHoldInterval) + 492

        ' The secu field is only read for id 16. Reading it marks the field as present, so a later
        ' saveChange will not insert it a second time.
        If id = 16 Then

            secu = ReadBufferNum(buffer, SecuOffset, 4)
            SPBytesAdded = True
        End If
    End Sub

    ''' <summary>
    ''' Shifts every field that is measured from locationOffset by incOffset and rebuilds
    ''' SecuOffset. For example, incOffset 16 moves cash from 1072 to 1088. pIDOffset and
    ''' saveShowOffset are not moved.
    ''' </summary>
    Public Sub updateOffset(ByVal incOffset As Long)
        locationOffset = locationOffset + incOffset
        directionOffset = locationOffset + 4
        godTypeOffset = locationOffset + 20
        godEffectDayOffset = locationOffset + 40
        stepWalkEffectDayOffset = locationOffset + 28
        invisibleEffectDayOffset = locationOffset + 48

        transportOffset = locationOffset + 60
        diceNoOffset = locationOffset + 64
        pointOffset = locationOffset + 68
        cashOffset = locationOffset + 72

        savingOffset = locationOffset + 76
        loanOffset = locationOffset + 80

        card1Offset = locationOffset + 108

        stockTotalOffset = locationOffset + 140
        stock1IDOffset = locationOffset + 144
        stock1HoldOffset = locationOffset + 148

        SecuOffset = locationOffset + (stockTotal * stockHoldInterval) + 492
    End Sub
    ''' <summary>
    ''' Writes every field back at its current offset, so the offsets must already match the
    ''' buffer's current layout. saveChange calls this only after any insert or remove.
    ''' </summary>
    Public Sub saveCharBuffer(ByRef buffer As Object)
        WriteBufferNum(buffer, saveShowOffset, id, 4)

        WriteBufferNum(buffer, pIDOffset, id, 4)
        WriteBufferNum(buffer, pTypeOffset, type, 4)
        WriteBufferNum(buffer, pStyleOffset, style, 4)

        WriteBufferNum(buffer, locationOffset, location, 4)
        WriteBufferNum(buffer, directionOffset, direction, 4)
        WriteBufferNum(buffer, godTypeOffset, god, 4)
        WriteBufferNum(buffer, godEffectDayOffset, godEffect, 4)
        WriteBufferNum(buffer, stepWalkEffectDayOffset, stepWalk, 4)
        WriteBufferNum(buffer, invisibleEffectDayOffset, invisible, 4)
        WriteBufferNum(buffer, transportOffset, transport, 4)
        WriteBufferNum(buffer, diceNoOffset, diceNo, 4)
        WriteBufferNum(buffer, pointOffset, points, 4)
        WriteBufferNum(buffer, cashOffset, cash, 4)
        WriteBufferNum(buffer, savingOffset, saving, 4)
        WriteBufferNum(buffer, loanOffset, loan, 4)
        WriteBufferNum(buffer, stockTotalOffset, stockTotal, 4)
        If id = 16 Then

            WriteBufferNum(buffer, SecuOffset, secu, 4)

        End If

        Dim lngTemp As Long

        For i As Integer = 0 To 7
            lngTemp = card1Offset + (i * cardInterval)

            If cardArray(i) = 0 Then
                WriteBufferNum(buffer, lngTemp, cFFFFFFFF, 4)
            Else
                WriteBufferNum(buffer, lngTemp, cardArray(i), 4)
            End If


        Next


        ' Positive holdings are packed into consecutive entries in ascending stock ID order. For
        ' example, holdings for IDs 3 and 7 become entry 0 with ID 3 and entry 1 with ID 7. This
        ' fills exactly stockTotal entries when stockTotal equals the number of positive holdings,
        ' which saveStockChange sets.
        Dim intTemp As Integer = 0
        If stockTotal > 0 Then
            For i As Integer = 0 To 15

                If stockHoldArray(i) > 0 Then

                    lngTemp = stockHoldInterval * intTemp

                    WriteBufferNum(buffer, stock1IDOffset + lngTemp, i, 4)
                    WriteBufferNum(buffer, stock1HoldOffset + lngTemp, stockHoldArray(i), 4)

                    intTemp = intTemp + 1

                End If
            Next
        End If

    End Sub

    Public Function getStockTotal() As Integer
        Return CInt(stockTotal)
    End Function

    Public Function getStockHoldNo(ByVal stockID As Long) As Long
        Return stockHoldArray(CInt(stockID))

    End Function
    ''' <summary>
    ''' Returns the change in buffer length in bytes: +4 or -4 for the secu field, plus the stock
    ''' resize. The caller can use this with updateOffset. iid, itransport and idiceno are
    ''' zero-based combo indexes and are stored plus 1.
    ''' </summary>
    Public Function saveChange(ByRef buffer As System.IO.MemoryStream, ByVal iid As Long, ByVal iStyle As Long, ByVal ipoints As Long, ByVal icash As Long, ByVal isaving As Long, ByVal iloan As Long, ByVal ilocation As Long, ByVal idirection As Long, ByVal igod As Long, ByVal igodeffect As Long, ByVal istepwalk As Long, ByVal iinvisible As Long, ByVal isecuDay As Long, ByVal itype As Integer, ByVal itransport As Integer, ByVal idiceno As Integer, ByVal icardArray() As Long, ByVal istockHoldArray() As Long) As Integer

        Dim returnTemp As Integer
        Dim temp As Byte()
        ' iid is a zero-based combo index, so iid 15 gives id 16, the only id that carries the
        ' secu field.
        id = iid + 1


        If id = 16 And SPBytesAdded = False Then

            secu = isecuDay

            temp = numToFileFormat(secu, 4)


            buffer.Flush()

            ' The stream is replaced by the one insertDataToMS returns. Because buffer is ByRef,
            ' the caller's reference follows it.
            buffer = insertDataToMS(buffer, SecuOffset, temp)


            returnTemp = 4
            SPBytesAdded = True

        ElseIf SPBytesAdded = True And id <> 16 Then

            secu = -1


            buffer.Flush()

            ' Removes the 4 secu bytes at SecuOffset when id leaves 16, which shrinks the buffer.
            buffer = removeDataFromMS(buffer, SecuOffset, 4)

            returnTemp = -4
            SPBytesAdded = False
        Else
            returnTemp = 0
        End If

        style = iStyle
        points = ipoints

        cash = icash
        saving = isaving

        loan = iloan

        location = ilocation
        direction = idirection
        god = igod


        godEffect = igodeffect
        stepWalk = istepwalk

        invisible = iinvisible

        type = itype
        transport = itransport + 1
        diceNo = idiceno + 1

        secu = isecuDay

        Dim i As Integer
        For i = 0 To 7
            cardArray(i) = icardArray(i)
        Next

        ' The stock region comes before SecuOffset, so resizing it moves the secu field.
        ' saveStockChange adjusts SecuOffset before saveCharBuffer writes to it. For example,
        ' adding one stock entry to a record that gains the secu field returns 4 + 16 = 20.
        returnTemp = CInt(returnTemp + saveStockChange(buffer, istockHoldArray))

        saveCharBuffer(buffer)

        Return returnTemp
    End Function

    ''' <summary>
    ''' Same as the longer overload but leaves the stock entries untouched. It returns 1 when it
    ''' inserts the secu field, -1 when it removes it, and 0 otherwise.
    ''' </summary>
    Public Function saveChange(ByRef buffer As System.IO.MemoryStream, ByVal iid As Long, ByVal istyle As Long, ByVal ipoints As Long, ByVal icash As Long, ByVal isaving As Long, ByVal iloan As Long, ByVal ilocation As Long, ByVal idirection As Long, ByVal igod As Long, ByVal igodeffect As Long, ByVal istepwalk As Long, ByVal iinvisible As Long, ByVal isecuDay As Long, ByVal itype As Integer, ByVal itransport As Integer, ByVal idiceno As Integer, ByVal icardArray() As Long) As Integer

        Dim returnTemp As Integer

        id = iid + 1


        ' The same test as in the longer overload, based on the new id and on whether the field is
        ' already present.
        If id = 16 And SPBytesAdded = False Then

            secu = isecuDay

            Dim temp As Byte()

            temp = numToFileFormat(secu, 4)


            buffer.Flush()

            buffer = insertDataToMS(buffer, SecuOffset, temp)


            returnTemp = 1
            SPBytesAdded = True

        ElseIf SPBytesAdded = True And id <> 16 Then

            secu = -1


            buffer.Flush()

            buffer = removeDataFromMS(buffer, SecuOffset, 4)

            returnTemp = -1

            SPBytesAdded = False

        Else

            returnTemp = 0

        End If

        style = istyle


        points = ipoints

        cash = icash
        saving = isaving
        loan = iloan


        location = ilocation

        direction = idirection
        god = igod
        godEffect = igodeffect
        stepWalk = istepwalk
        invisible = iinvisible
        type = itype

        transport = itransport + 1

        diceNo = idiceno + 1


        Dim i As Integer
        For i = 0 To 7
            cardArray(i) = icardArray(i)

        Next

        ' No stock resize happens here, so the offsets set before this call are still the ones
        ' saveCharBuffer writes to.
        saveCharBuffer(buffer)


        Return returnTemp
    End Function

    ''' <summary>
    ''' Builds a plain-text dump of the record. The "duel" line shows diceNo. The 16 stock lines are
    ''' added only when stockTotal is above 0.
    ''' </summary>
    Public Function cString() As String

        Dim temp As String = "ID : {0}" & vbCrLf & _
                            "Location: {1}" & " " & vbCrLf & _
                            "direction: {2}" & " " & vbCrLf & _
                            "god: {3}" & " " & vbCrLf & _
                            "godEffect: {4}" & vbCrLf & _
                            "stepWalkEffect: {5}" & vbCrLf & _
                            "invisible: {6}" & vbCrLf & _
                            "transport: {7}" & vbCrLf & _
                            "duel: {8}" & vbCrLf & _
                            "points: {9}" & vbCrLf & _
                            "Cash: {10}" & vbCrLf & _
                            "Saving: {11}" & vbCrLf & _
                            "Total Stock: {12}" & vbCrLf


        temp = String.Format(temp, id, location, direction, god, godEffect, _
                            stepWalk, invisible, transport, diceNo, points, cash, _
                            saving, stockTotal)

        Dim i As Integer
        For i = 0 To UBound(cardArray)
            temp = temp & String.Format("<CARD{0}>: {1}" & vbCrLf, i, cardArray(i))
        Next

        If stockTotal > 0 Then
            For i = 0 To 15

                temp = temp & String.Format("<Stock{0}>: {1} " & vbCrLf, i, stockHoldArray(i))

            Next
        End If

        Return temp
    End Function

    ''' <summary>
    ''' The combo indexes are id - 1, transport - 1 and diceNo - 1. Style, type and god are used
    ''' directly. A value outside a combo's item range throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub displayChar(ByRef cmbID As ComboBox, ByRef lstStyle As ComboBox, ByRef lstType As ComboBox, ByRef tbxPoints As TextBox, ByRef tbxCash As TextBox, ByRef tbxsaving As TextBox, ByRef tbxLoan As TextBox, ByRef tbxLocation As TextBox, ByRef tbxDirection As TextBox, ByRef cmbGod As ComboBox, ByRef tbxGodEffect As TextBox, ByRef tbxStepwalk As TextBox, ByRef tbxInvisible As TextBox, _
                            ByRef tbxSecuDay As TextBox, ByRef lstTransport As ComboBox, ByRef lstDiceNo As ComboBox)

        ' cmbID is given charArray through cArrayToCmb before its SelectedIndex is set.
        cArrayToCmb(charArray, cmbID, False)

        ' The secu box can be edited only for id 16. For any other id it shows "-".
        If id = 16 Then
            tbxSecuDay.Text = CStr(secu)
            tbxSecuDay.Enabled = True
        Else
            tbxSecuDay.Text = "-"
            tbxSecuDay.Enabled = False
        End If
        lstStyle.SelectedIndex = CInt(style)

        cmbID.SelectedIndex = CInt(id - 1)

        lstType.SelectedIndex = CInt(type)

        tbxPoints.Text = CStr(points)

        tbxCash.Text = CStr(cash)
        tbxsaving.Text = CStr(saving)
        tbxLoan.Text = CStr(loan)

        tbxLocation.Text = CStr(location)

        tbxDirection.Text = CStr(direction)
        cmbGod.SelectedIndex = CInt(god)

        tbxGodEffect.Text = CStr(godEffect)
        tbxStepwalk.Text = CStr(stepWalk)
        tbxInvisible.Text = CStr(invisible)


        ' transport and diceNo are stored one above their combo index. The display subtracts 1
        ' here, and saveChange adds it back.
        lstTransport.SelectedIndex = CInt(transport - 1)
        lstDiceNo.SelectedIndex = CInt(diceNo - 1)

    End Sub

    ''' <summary>
    ''' Each card value is used directly as the index into its combo, one combo per slot for 8
    ''' slots.
    ''' </summary>
    Public Sub displayCard(ByRef cmbCardArray() As ComboBox)

        For i As Integer = 0 To 7
            cmbCardArray(i).SelectedIndex = CInt(cardArray(i))

        Next

    End Sub

    Public Sub displayStockHold(ByRef tbxStockHoldNoArray() As TextBox)
        For i As Integer = 0 To 15
            tbxStockHoldNoArray(i).Text = CStr(stockHoldArray(i))
        Next
    End Sub

    ''' <summary>
    ''' Copies the new holdings, counts the positive ones and resizes the stock region to match. It
    ''' returns the change in bytes. For example, going from 2 entries to 3 gives (3 - 2) * 16 = 16,
    ''' and going from 3 to 1 gives -32.
    ''' </summary>
    Public Function saveStockChange(ByRef buffer As System.IO.MemoryStream, ByVal stockHoldNoArray() As Long) As Long
        Dim outputTemp As Long
        Dim totalDefault As Integer = CInt(stockTotal)
        Dim totalTemp As Integer = 0

        For i As Integer = 0 To 15
            stockHoldArray(i) = stockHoldNoArray(i)
            If stockHoldArray(i) > 0 Then
                totalTemp = totalTemp + 1
            End If
        Next


        outputTemp = (totalTemp - totalDefault) * stockHoldInterval

        ' stockTotal is updated before writeStockBuffer, but the old count is passed in, so the
        ' method can compare the two counts.
        stockTotal = totalTemp
        writeStockBuffer(buffer, totalDefault)
        SecuOffset = SecuOffset + outputTemp
        Return outputTemp

    End Function

    ''' <summary>
    ''' Changes only the entry count and the buffer size. The entry contents are written later by
    ''' saveCharBuffer. Equal counts leave the buffer untouched.
    ''' </summary>
    Private Sub writeStockBuffer(ByRef buffer As System.IO.MemoryStream, ByVal orgStockTotal As Integer)
        If orgStockTotal < stockTotal Then
            Dim total As Integer = stockTotal - orgStockTotal
            Dim byteNo As Integer = total * stockHoldInterval
            WriteBufferNum(buffer, stockTotalOffset, stockTotal, 4)

            ' New entries are filled with bytes of value 1 as placeholders. saveCharBuffer
            ' overwrites the first 8 bytes of each new entry, the ID and the holding.
            Dim temp(byteNo - 1) As Byte
            For i As Integer = 0 To byteNo - 1
                temp(i) = 1
            Next
            buffer.Flush()
            ' The new bytes go right after the last existing entry. For example, with 2 old
            ' entries they are inserted at stock1IDOffset + 32.
            buffer = insertDataToMS(buffer, stock1IDOffset + (orgStockTotal * stockHoldInterval), temp)


        ElseIf orgStockTotal > stockTotal Then
            Dim total As Integer = orgStockTotal - stockTotal
            Dim byteNo As Integer = total * stockHoldInterval
            WriteBufferNum(buffer, stockTotalOffset, stockTotal, 4)
            buffer.Flush()

            ' Removes the trailing entries after the new count. For example, going from 3 entries
            ' to 1 removes 32 bytes starting at stock1IDOffset + 16.
            buffer = removeDataFromMS(buffer, (stockTotal * stockHoldInterval) + stock1IDOffset, byteNo)
        End If

    End Sub
End Class
