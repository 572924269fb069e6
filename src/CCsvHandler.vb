''' <summary>
''' Reads a CSV file record by record and turns each record into a Collection of field strings.
''' readBuffer joins physical lines until the quotes balance, SplitBuffer cuts that text at commas
''' outside quotes, and myTrim strips each field's enclosing quotes. The StreamReader field sr is
''' shared across calls: openStreamFile creates it, ReadStreamData and IsEof read through it, and
''' CloseStreamFile closes it, so they must run in that order.
''' </summary>
Public Class CCsvHandler
    'CSVファイル操作用クラス
    Private myFile As String
    Private sr As System.IO.StreamReader
    Private bEOF As Boolean

    Public Sub New()
    End Sub


    Public Sub New(ByVal fname As String)
        myFile = fname
        bEOF = True
    End Sub

    Public Function myName() As String
        myName = myFile
    End Function

    ''' <summary>
    ''' Removes one pair of enclosing double quotes only when the field both starts and ends with
    ''' one, so "ab" becomes ab and "" becomes empty. A one-character field is returned unchanged,
    ''' and doubled quotes inside the field stay doubled.
    ''' </summary>
    Private Function myTrim(ByVal s As String) As String
        Dim ret As String
        Dim leng As Integer
        leng = Len(s)
        If leng <= 1 Then
            ret = s
        Else
            If Mid(s, 1, 1) = Chr(34) And Mid(s, leng, 1) = Chr(34) Then
                If leng = 2 Then
                    ret = ""
                Else
                    ret = Mid(s, 2, leng - 2)
                End If
            Else
                ret = s
            End If
        End If
        myTrim = ret
    End Function

    ''' <summary>
    ''' pos1 holds the position of the previous separator, so each field runs from pos1+1 to just
    ''' before a comma met outside quotes. For a,"b,c",d the comma inside the quotes is skipped,
    ''' which gives a, b,c and d. An empty buffer gives an empty Collection. A trailing comma leaves
    ''' pos1 equal to the length, so no empty last field is added.
    ''' </summary>
    Private Function SplitBuffer(ByVal buf As String) As Collection
        ' For Csv File
        Const TRUE_COMMON As Boolean = True

        Dim i, pos1 As Integer
        Dim str As String
        Dim ret As Collection
        Dim leng As Integer
        ret = New Collection
        leng = Len(buf)
        pos1 = 0
        Dim dbquote As Boolean = False
        For i = 1 To leng
            If Mid(buf, i, 1) = Chr(44) Then
                If dbquote <> TRUE_COMMON Then
                    pos1 = pos1 + 1
                    If pos1 = i Then
                        str = ""
                    Else
                        str = Mid(buf, pos1, i - pos1)
                    End If
                    ret.Add(myTrim(str))
                    pos1 = i
                End If
            ElseIf Mid(buf, i, 1) = Chr(34) Then
                If dbquote = TRUE_COMMON Then
                    ' A closing quote on the last character ends the final field here, and pos1 =
                    ' leng stops the add after the loop from repeating it.
                    If i = leng Then
                        str = Mid(buf, pos1 + 1, i - pos1)
                        ret.Add(myTrim(str))
                        pos1 = leng
                        Exit For
                    Else
                        ' A doubled quote inside a quoted field is an escaped quote, so the loop
                        ' index skips its second character and quoting stays on.
                        If Mid(buf, i + 1, 1) = Chr(34) Then
                            i = i + 1
                        Else
                            dbquote = False
                        End If
                    End If
                Else
                    dbquote = True
                End If
            End If
        Next i
        If pos1 <> leng Then
            str = Mid(buf, pos1 + 1)
            ret.Add(myTrim(str))
        End If
        SplitBuffer = ret
    End Function

    ''' <summary>
    ''' Appends lines, dropping their line breaks, until the text holds an even count of quote
    ''' characters, so a quoted field that spans lines stays in one record. Returns True only while
    ''' the stream has more data. At end of stream, buf gets whatever was gathered so far.
    ''' </summary>
    Private Function readBuffer(ByRef buf As String) As Boolean
        Dim wbuf As String
        Dim rbuf As String = ""
        Dim cc, leng, i As Integer
        wbuf = ""
        While True
            If sr.Peek() = -1 Then
                buf = rbuf
                readBuffer = False
                Exit Function
            End If
            wbuf = sr.ReadLine
            rbuf = rbuf & wbuf
            cc = 0
            leng = Len(rbuf)
            For i = 1 To leng
                If Mid(rbuf, i, 1) = Chr(34) Then
                    cc = cc + 1
                End If
            Next i
            If cc > 0 And cc Mod 2 <> 0 Then
            Else
                Exit While
            End If
        End While
        buf = rbuf
        If sr.Peek() = -1 Then
            readBuffer = False
        Else
            readBuffer = True
        End If
    End Function

    ''' <summary>
    ''' Counts records and the largest field count in one pass. Returns an empty string on success,
    ''' or a message when no file name was set or the file is not found. It reuses sr and then sets
    ''' it to Nothing, so it must not run between openStreamFile and CloseStreamFile.
    ''' </summary>
    Public Function GetFileInfo(ByRef itemCount As Integer, _
                                ByRef recCount As Integer) As String
        itemCount = 0
        recCount = 0
        Dim str As String
        str = ""
        If myFile Is Nothing Then
            str = "ファイルが指定されていません。"
            GetFileInfo = str
            Exit Function
        End If
        If Dir(myFile) = "" Then
            str = "ファイル [" & myFile & "] は見つかりません。"
            GetFileInfo = str
            Exit Function
        End If
        Dim st As System.IO.Stream
        st = System.IO.File.OpenRead(myFile)
        sr = New System.IO.StreamReader(st, System.Text.Encoding.Default)

        Dim maxItemCount As Integer = 0
        Dim rBuffer As String = ""
        Dim bret As Boolean
        Do
            If sr.Peek() = -1 Then
                Exit Do
            End If
            bret = readBuffer(rBuffer)
            Dim aryStr As Collection = SplitBuffer(rBuffer)
            recCount = recCount + 1
            If maxItemCount < aryStr.Count Then
                maxItemCount = aryStr.Count
            End If
            If bret = False Then
                Exit Do
            End If
        Loop
        itemCount = maxItemCount
        sr.Close()
        sr = Nothing
        GetFileInfo = str
    End Function

    Public Function openStreamFile() As Boolean
        Dim st As System.IO.Stream
        Dim errMsg As String
        Try
            st = System.IO.File.OpenRead(myFile)
            sr = New System.IO.StreamReader(st, System.Text.Encoding.Default)
            bEOF = False
            Return True
        Catch ex As Exception
            errMsg = ex.Message
            ' On failure the error is shown and sr is left Nothing, so ReadStreamData and IsEof
            ' must not be called afterwards.
            MessageBox.Show(errMsg, "openStreamFile Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sr = Nothing
            Return False
        End Try
    End Function

    Public Function ReadStreamData() As Collection
        Dim ret As Collection
        Dim bret As Boolean
        Dim wStr As String
        bret = readBuffer(wStr)
        ret = SplitBuffer(wStr)
        bEOF = Not (bret)
        ReadStreamData = ret
    End Function

    Public Function IsEof() As Boolean
        If sr.Peek() = -1 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub CloseStreamFile()
        Dim errMsg As String
        Try
            sr.Close()
        Catch ex As Exception
            errMsg = ex.Message
            MessageBox.Show(errMsg, "openStreamFile Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
