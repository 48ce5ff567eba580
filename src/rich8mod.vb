Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module rich8mod
    ''' <summary>
    ''' Reads dataNo fixed-length strings from offset, stepping by interval. With offset 100 and
    ''' interval 20 it reads at 100, 120, 140. With haveNull, "(無)" takes index 0, which shifts each
    ''' record's combo index by one.
    ''' </summary>
    Public Sub generalStrgList(ByRef buffer As Object, ByVal offset As Long, ByVal dataNo As Integer, ByVal stringLen As Integer, ByVal interval As Integer, ByRef cmbStrg As ComboBox, ByVal haveNull As Boolean)
        '<<DESCRIPTION>>
        'insert all data in the save file to the specify cmbStrg
        'with the same interval

        ' :::PARAMTER:::                                        ' 
        'buffer  : the binaryReader and binaryWriter
        'offset : the start offset of the save file
        'dataNo : the total data No. (the items in cmbStrg)
        'stringLen : the length of the strings
        'interval : the difference of the Data
        'cmbStrg  :  insert the String data to it.
        'haveNull: whether the cmb has "(無)"

        Dim offsetCursor As Long
        Dim counter As Integer

        cmbStrg.Items.Clear()

        If haveNull Then
            cmbStrg.Items.Add("(無)")
        End If

        offsetCursor = offset

        For counter = 0 To dataNo - 1
            cmbStrg.Items.Add(getBinaryString(buffer, offsetCursor, stringLen))
            offsetCursor = offsetCursor + interval
        Next

    End Sub

    ''' <summary>
    ''' With addNull, "(無)" takes index 0, so array item i lands at index i + 1.
    ''' </summary>
    Public Sub cArrayToCmb(ByVal strgArray() As String, ByRef cmbList As ComboBox, ByVal addNull As Boolean)
        '<<DESCRIPTION>>
        'change string array to cmb item

        Dim strgN As String

        cmbList.Items.Clear()

        If addNull Then
            cmbList.Items.Add("(無)")
        End If

        For Each strgN In strgArray
            cmbList.Items.Add(strgN)
        Next

    End Sub
    ''' <summary>
    ''' The MemoryStream wraps the byte array, so its length is fixed. Growing or shrinking goes
    ''' through insertDataToMS and removeDataFromMS, which return new streams. On failure only a
    ''' message is shown and buffer keeps its old value.
    ''' </summary>
    Public Sub loadFileToMemory(ByVal saveFile As String, ByRef buffer As Object)
        'loading the file to buffer : MemoryStream
        Dim loading As System.IO.FileStream
        Dim fileLen As Long
        Dim data() As Byte

        Try
            loading = System.IO.File.Open(saveFile, IO.FileMode.Open, IO.FileAccess.Read)
            fileLen = loading.Length
            ReDim data(fileLen - 1)
            loading.Read(data, 0, fileLen)
            'the file size can not be greater than 2GB
            buffer = New System.IO.MemoryStream(data)
            loading.Close()
            loading = Nothing
        Catch ex As Exception
            If Not loading Is Nothing Then loading.Close()
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' bytes counts bytes, not characters. A byte above 127 starts a double-byte pair that Chr
    ''' converts through the system ANSI code page; 0xA4 then 0x40 gives Chr(42048). Zero padding is
    ''' kept as Chr(0) characters.
    ''' </summary>
    Public Function getBinaryString(ByRef buffer As Object, ByVal offset As Long, ByVal bytes As Integer)
        'convert the byteString to binaryString
        'with Chr command

        Dim hiByte As Byte
        Dim loByte As Byte
        Dim wideBin As String
        Dim n As Integer

        wideBin = ""

        n = 0
        buffer.position = offset
        Do While n < bytes
            hiByte = buffer.readByte
            n = n + 1
            If hiByte <= 127 Then
                wideBin = wideBin & Chr(hiByte)
            Else
                ' A lead byte in the last position has no partner inside the field, so it is
                ' converted alone rather than read past the field.
                If n < bytes Then
                    loByte = buffer.readbyte
                    wideBin = wideBin & Chr((256 * hiByte) + loByte)
                    n = n + 1
                Else
                    wideBin = wideBin & Chr(hiByte)
                End If
            End If
        Loop

        getBinaryString = wideBin

    End Function

    ''' <summary>
    ''' Writes the whole stream from position 0 in 4096-byte chunks and replaces any existing file.
    ''' Returns False after showing the error.
    ''' </summary>
    Public Function saveFile(ByRef buffer As Object, ByVal filename As String) As Boolean
        Const bufferSize As Integer = 4096

        Dim outputFile As System.IO.FileStream
        Dim readCounter As Long
        Dim dataBuf() As Byte

        saveFile = False
        ReDim dataBuf(bufferSize)

        Try
            ' Without this reset only the bytes after the last read or write would be saved.
            buffer.position = 0
            outputFile = System.IO.File.Create(filename)

            readCounter = buffer.read(dataBuf, 0, bufferSize)
            Do While readCounter > 0
                outputFile.Write(dataBuf, 0, readCounter)
                readCounter = buffer.read(dataBuf, 0, bufferSize)
            Loop

            outputFile.Flush()
            saveFile = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not outputFile Is Nothing Then
                outputFile.Close()
            End If
        End Try

    End Function

    Public Function backupFile(ByVal sourceFileName As String, ByVal backupFileName As String) As Boolean
        'backup the source file to backupFile
        backupFile = False
        Try
            ' True overwrites an earlier backup of the same name.
            System.IO.File.Copy(sourceFileName, backupFileName, True)
            backupFile = True

        Catch ex As Exception

            MessageBox.Show(ex.Message)
        End Try
    End Function

    '== ReadBufferNum ==
    Public Function ReadBufferNum(ByRef buffer As Object, ByVal offset As Long, ByVal dataRead As Long) As Long
        'read the buffer num from file
        'buffer : the buffer of binaryReader and binarywriter
        'offset : the start offset
        'dataRead : how many byte to read
        Dim data() As Byte
        ' The array gets dataRead + 1 elements. The unread last one stays 0, so it adds nothing in
        ' CNum.
        ReDim data(dataRead)

        buffer.position = offset
        buffer.Read(data, 0, dataRead)
        ReadBufferNum = CNum(data)
    End Function
    '== WriteBufferNum ==
    Public Sub WriteBufferNum(ByRef buffer As Object, ByVal offset As Long, ByVal numToWrite As Long, ByVal dataWrite As Long)
        'write number to buffer stream
        'buffer: the buffer of binaryReader and binaryWriter 
        'offset: the start offset
        'numToWrite: data number to be write out.
        'dataWrite: How many byte to write
        Dim data() As Byte
        data = numToFileFormat(numToWrite, dataWrite)
        ' offset + dataWrite must stay inside the stream, because the stream from loadFileToMemory
        ' cannot grow.
        buffer.Position = offset
        buffer.write(data, 0, dataWrite)
        buffer.flush()
    End Sub

    '== whoIsTop ==
    Public Function whoIsTop(ByVal cData() As Long) As Integer
        'find that who is the maximum number
        'cData = cData array (out of 0 base)
        Dim p, topP As Integer
        Dim topNum As Long

        ' Strict > keeps the first index on ties, so {5, 9, 9} gives 1. An empty array throws
        ' here.
        topNum = cData(0)
        topP = 0
        For p = 1 To UBound(cData)
            If cData(p) > topNum Then
                topP = p
                topNum = cData(p)
            End If
        Next p
        ' A top value of 0 is reported as -1, so {0, 0, 0} gives -1.
        If topNum = 0 Then
            topP = -1
        End If
        whoIsTop = topP
    End Function

    '// Begin CNum Function //'
    Public Function CNum(ByVal data() As Byte) As Long
        'Input: bbData as bine cNum string()
        'Output: cNumber as Long

        Dim i As Integer

        CNum = 0
        ' Little-endian: data(0) is the lowest byte, so {16, 39} gives 16 + 39 * 256 = 10000.
        For i = UBound(data) To 0 Step -1
            CNum = CLng(CNum + data(i) * 256 ^ i)
        Next i
    End Function
    Public Function numToFileFormat(ByVal no As Long, ByVal arrayLen As Integer) As Byte()
        'change the number to arrayLen-length array.
        Dim i As Integer
        Dim placeValue As Long
        Dim quotient As Double
        Dim data() As Byte

        ReDim data(arrayLen - 1)

        ' Fills from the highest byte down, in the same little-endian order CNum reads. 10000 in 2
        ' bytes gives data(1) = 39 and data(0) = 16. A negative number gives all zeros.
        For i = arrayLen - 1 To 0 Step -1
            placeValue = CLng(256 ^ i)
            quotient = no / placeValue
            If quotient > 255 Then
                data(i) = 255
                no = CLng(no - placeValue * Int(quotient))
            ElseIf quotient >= 1 Then
                data(i) = CByte(Int(quotient))
                no = CLng(no - placeValue * Int(quotient))
            Else
                data(i) = 0
            End If
        Next

        numToFileFormat = data
    End Function

    Public Function getSettingStrg(ByVal filePath, ByVal varStrg)
        'get the varStrg in setting file.  eg: varName = content.
        'if the varstrg is not found in setting file, return varStrg
        Dim lineString As String
        Dim settingText As IO.StreamReader
        Dim arrayLine(1) As String
        Dim returnStrg As String

        Try
            settingText = IO.File.OpenText(filePath)
            Do While settingText.Peek <> -1
                lineString = settingText.ReadLine
                'read the string  (varName = content)
                arrayLine = Split(lineString, "=", 2)
                If arrayLine(0) = varStrg Then
                    MessageBox.Show(lineString + " => " + arrayLine(1))
                    returnStrg = arrayLine(1)
                    Exit Do
                End If
            Loop

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            If Not settingText Is Nothing Then
                settingText.Close()
            End If
        End Try

        ' A missing key, an unreadable file or empty content all fall back to varStrg.
        If returnStrg = "" Then returnStrg = varStrg

        Return returnStrg
    End Function
    '=== insertDataToMS
    Public Function insertDataToMS(ByVal buffer As System.IO.MemoryStream, ByVal startOffset As Long, ByVal BinaryArray() As Byte) As System.IO.MemoryStream
        'insert the data offset to buffer( MemoryStream of the file)
        'then return the updated MemoryStream
        'buffer : the MemoryStream of the file
        'startOffset : the start offset of the data need changing
        'BinaryArray : the data to be added

        Dim readCounter As Integer

        'the size of both old and new file(minisize)
        Dim totalDataSize As Long

        'the size of the tail: the inserted data, then the old data from startOffset
        Dim tailSize As Long

        Dim msOutput As System.IO.MemoryStream
        Dim msNewBufferExtension As System.IO.MemoryStream
        Dim dataBuf() As Byte
        'insert data is MemoryStream_1
        'and MemoryStream_2 = old MemoryStream(start from startOffset)

        totalDataSize = buffer.Length + BinaryArray.Length
        ' A 100-byte file with startOffset 40 and 8 inserted bytes gives a 68-byte tail stream and
        ' a 108-byte result.
        tailSize = (buffer.length - startOffset) + BinaryArray.Length

        msOutput = New System.IO.MemoryStream(totalDataSize)
        msNewBufferExtension = New System.IO.MemoryStream(tailSize)
        ReDim dataBuf(4095)

        msNewBufferExtension.Position = 0
        ' The tail (new bytes, then the old bytes from startOffset on) is assembled in its own
        ' stream so it can be appended after the head, which is copied afterwards from position 0.
        buffer.Position = startOffset

        '-- MemoryStream_1 --
        msNewBufferExtension.Write(BinaryArray, 0, BinaryArray.Length)

        '-- MemoryStream_2 --
        readCounter = buffer.Read(dataBuf, 0, 4096)
        Do While readCounter > 0
            msNewBufferExtension.Write(dataBuf, 0, readCounter)
            readCounter = buffer.Read(dataBuf, 0, 4096)
        Loop

        buffer.Position = 0
        msOutput.Position = 0

        '-- the unchanged : before_startOffset --
        If startOffset > 0 Then
            Dim databufA() As Byte
            ReDim databufA(startOffset)
            buffer.Read(databufA, 0, startOffset)
            msOutput.Write(databufA, 0, startOffset)
        End If

        '-- change the data --
        msNewBufferExtension.WriteTo(msOutput)

        msNewBufferExtension.Close()

        ' The returned stream can grow and is left positioned at its end. buffer is not closed.
        insertDataToMS = msOutput

    End Function

    '=== removeDataFromMS
    Public Function removeDataFromMS(ByVal buffer As System.IO.MemoryStream, ByVal startOffset As Long, ByVal removeBytes As Long) As System.IO.MemoryStream
        'remove the data offset to buffer( MemoryStream of the file)
        'then return the updated MemoryStream
        'buffer : the MemoryStream of the file
        'startOffset : the start offset of the data need changing
        'removeBytes : the data length to be deleted

        Dim msOutput As System.IO.MemoryStream
        Dim readCounter As Integer
        Dim newFileSize As Long

        Dim dataBuf() As Byte

        ReDim dataBuf(4095)

        ' A 100-byte buffer with startOffset 40 and removeBytes 8 keeps bytes 0–39 and 48–99, a
        ' 92-byte result. removeBytes must not exceed buffer.Length, or the capacity below is
        ' negative and the constructor throws.
        newFileSize = buffer.Length - removeBytes
        msOutput = New System.IO.MemoryStream(newFileSize)
        msOutput.Position = 0

        If startOffset > 0 Then
            buffer.Position = 0
            Dim databufA(startOffset) As Byte

            buffer.Read(databufA, 0, startOffset)
            msOutput.Write(databufA, 0, startOffset)
        End If

        buffer.Position = startOffset + removeBytes
        readCounter = buffer.Read(dataBuf, 0, 4096)

        Do While readCounter > 0
            msOutput.Write(dataBuf, 0, readCounter)
            readCounter = buffer.Read(dataBuf, 0, 4096)
        Loop

        ' As with insertDataToMS, the result can grow, is positioned at its end, and buffer stays
        ' open.
        removeDataFromMS = msOutput
    End Function
End Module
