Public Class Form2
    Inherits System.Windows.Forms.Form

    Public fname As String

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Reads fname through CCsvHandler into ListView1: one column for each field of the widest
    ''' record and one row for each record. The caption is the path, so the Window menu names it.
    ''' </summary>
    Public Sub ReadCsvFile()
        Dim csv As New CCsvHandler(fname)
        Dim itemCount, recCount, i As Integer
        Dim sMsg As String
        Dim aryStr As Collection
        Dim lvItem As ListViewItem
        Me.Text = fname
        sMsg = csv.GetFileInfo(itemCount, recCount)
        If sMsg <> "" Then
            MessageBox.Show(sMsg, "ファイルのエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not csv.openStreamFile() Then Exit Sub
        ListView1.BeginUpdate()
        For i = 1 To itemCount
            ListView1.Columns.Add(CStr(i), 100, HorizontalAlignment.Left)
        Next i
        Do Until csv.IsEof()
            aryStr = csv.ReadStreamData()
            lvItem = New ListViewItem
            For i = 1 To aryStr.Count
                If i = 1 Then
                    lvItem.Text = aryStr(i)
                Else
                    lvItem.SubItems.Add(aryStr(i))
                End If
            Next i
            ListView1.Items.Add(lvItem)
        Loop
        ListView1.EndUpdate()
        csv.CloseStreamFile()
    End Sub
End Class
