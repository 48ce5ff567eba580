''' <summary>
''' Writes test saves in the layout that Form1's open handler, rich8mod and ClassChar read, and
''' reads the players back at the offsets that the open handler computes.
''' </summary>
Module SaveFileMaker
    ''' <summary>Stock 0's name: "大富" in Big5.</summary>
    Public ReadOnly StockName As Byte() = {&HA4, &H6A, &HB4, &H49}

    Public Function RecordStart(ByVal players As Integer) As Long
        Return &H4D90 + 12 * players
    End Function

    ''' <summary>
    ''' holdings(i) lists player i's stock ids and holdings in pairs. Player i stands on 10 + i
    ''' and has 1000 * (i + 1) in cash; card slot 0 holds card 3, slot 1 the out-of-range 60, the
    ''' rest are empty. An id of 16 gets the 4-byte secu field after its stock entries.
    ''' </summary>
    Public Function MakeSave(ByVal ids() As Integer, ByVal holdings()() As Integer, ByVal secu As Integer) As Byte()
        Dim ms As New IO.MemoryStream()
        Dim w As New IO.BinaryWriter(ms)
        Dim players As Integer = ids.Length
        Dim record As Long = RecordStart(players)
        ms.SetLength(record)
        Put(w, &H84, players)
        For i As Integer = 0 To players - 1
            Put(w, &H24 + 4 * i, ids(i))
            Put(w, &H88 + 12 * i, ids(i))
            w.Write(1)  ' style
            w.Write(0)  ' type
        Next
        ms.Position = &HE0 + 12 * players
        w.Write(StockName)
        For i As Integer = 0 To players - 1
            Dim stocks As Integer = holdings(i).Length \ 2
            ms.SetLength(record + 492 + 16 * stocks + If(ids(i) = 16, 4, 0))
            Put(w, record, 10 + i)
            Put(w, record + 60, 1)  ' transport, stored plus 1
            w.Write(1)              ' diceNo, stored plus 1
            Put(w, record + 72, 1000 * (i + 1))
            For slot As Integer = 0 To 7
                Put(w, record + 108 + 4 * slot, If(slot = 0, 3, If(slot = 1, 60, -1)))
            Next
            Put(w, record + 140, stocks)
            For k As Integer = 0 To stocks - 1
                Put(w, record + 144 + 16 * k, holdings(i)(2 * k))
                w.Write(holdings(i)(2 * k + 1))
            Next
            If ids(i) = 16 Then Put(w, record + 492 + 16 * stocks, secu)
            record = ms.Length
        Next
        ms.SetLength(record + 16)
        Return ms.ToArray()
    End Function

    Private Sub Put(ByVal w As IO.BinaryWriter, ByVal offset As Long, ByVal value As Integer)
        w.Seek(CInt(offset), IO.SeekOrigin.Begin)
        w.Write(value)
    End Sub

    ''' <summary>
    ''' The open handler's steps: each record starts 492 bytes, 16 per stock entry and 4 for an
    ''' id of 16 after the one before it.
    ''' </summary>
    Public Function LoadPlayers(ByVal buffer As IO.MemoryStream, ByRef offsets() As Long) As ClassChar()
        Dim players As Integer = CInt(ReadBufferNum(buffer, &H84, 4))
        Dim result(players - 1) As ClassChar
        ReDim offsets(players - 1)
        offsets(0) = RecordStart(players)
        For i As Integer = 1 To players - 1
            offsets(i) = offsets(i - 1) + 492 + ReadBufferNum(buffer, offsets(i - 1) + 140, 4) * 16 + _
                If(ReadBufferNum(buffer, &H88 + 12 * (i - 1), 4) = 16, 4, 0)
        Next
        For i As Integer = 0 To players - 1
            result(i) = ReadPlayer(buffer, i, offsets(i))
        Next
        Return result
    End Function

    ''' <summary>ClassChar.New and setID for player's record at offset, as the open handler calls them.</summary>
    Public Function ReadPlayer(ByVal buffer As IO.MemoryStream, ByVal player As Integer, ByVal offset As Long) As ClassChar
        Dim result As New ClassChar(buffer, offset)
        result.setID(buffer, &H24 + 4 * player, &H88 + 12 * player)
        Return result
    End Function

    ''' <summary>
    ''' Writes data to game.sav in a new folder. Mono's open dialog lists the folder while it opens,
    ''' and accepting it during a long list can hang, so the folder holds nothing else.
    ''' </summary>
    Public Function TempSave(ByVal data() As Byte) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim path As String = IO.Path.Combine(IO.Directory.CreateDirectory(folder).FullName, "game.sav")
        IO.File.WriteAllBytes(path, data)
        Return path
    End Function

    ''' <summary>
    ''' Shows Form1 and opens path through File > Open. A timer answers each dialog from then on:
    ''' the open dialog with its accept button, a later message box with OK, adding its caption to
    ''' captions. Disposing the form stops the timer.
    ''' </summary>
    Public Function OpenInForm(ByVal path As String, ByVal captions As List(Of String)) As Form1
        Dim form As New Form1
        Dim opened As Boolean = False
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.OfType(Of Form)().ToArray()
                                       If dialog Is form Then
                                       ElseIf Not opened Then
                                           dialog.AcceptButton.PerformClick()
                                       Else
                                           captions.Add(dialog.Text)
                                           dialog.DialogResult = DialogResult.OK
                                       End If
                                   Next
                               End Sub
        AddHandler form.Disposed, Sub() timer.Dispose()
        form.Show()
        timer.Start()
        form.OpenFileDialog1.FileName = path
        form.mnuFileOpen.PerformClick()
        opened = True
        Return form
    End Function
End Module
