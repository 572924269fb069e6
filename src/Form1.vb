' MDI parent window that opens CSV files, picked from a menu or dropped onto it, each in its own
' Form2 child. The Move and Resize handlers keep the normal-state position and size in myPos and
' mySize. Those values are restored from a per-user registry key on Load and written back to it on
' Closing.
Imports Microsoft.Win32

Public Class Form1
    Inherits System.Windows.Forms.Form

    Const REG_KEY As String = "SOFTWARE\myTool\CsvView01"

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します
    End Sub

#End Region

#Region " アプリケーションのメイン エントリ ポイント "
    ''' <summary>
    ''' アプリケーションのメイン エントリ ポイントです。
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        ' Main runs on an STA thread, as Windows Forms and the file drag-and-drop handled below
        ' require.
        Application.Run(New Form1())
    End Sub
#End Region

#Region " Form Method "

    ''' <summary>
    ''' The child gets its MDI parent and file name before Show, and ReadCsvFile is called only
    ''' after it is shown. The wait cursor and the status text cover that call.
    ''' </summary>
    Public Sub OpenSubWindow(ByVal sFile As String)
        Dim cForm As Form2
        StatusBar1.Text = sFile + "の読み込み中"
        cForm = New Form2
        cForm.MdiParent = Me
        cForm.fname = sFile
        Me.Cursor = Cursors.WaitCursor
        cForm.Show()
        cForm.Activate()
        cForm.ReadCsvFile()
        Me.Cursor = Cursors.Default
        StatusBar1.Text = ""
    End Sub
#End Region

#Region " Event (MDI) "
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim sFile As String
        OpenFileDialog1.Filter = "CSVファイル (*.CSV)|*.CSV"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        ' Clearing FileName means a cancelled dialog leaves it empty, and the check below relies
        ' on that instead of the dialog result.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        sFile = OpenFileDialog1.FileName
        If sFile = "" Then Exit Sub
        Me.OpenSubWindow(sFile)
    End Sub

    ''' <summary>
    ''' Closes only the active child, by hiding and disposing it. With no child open, nothing
    ''' happens.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim myChildForm As Form
        myChildForm = Me.ActiveMdiChild
        If myChildForm Is Nothing Then Exit Sub
        myChildForm.Hide()
        myChildForm.Dispose()
    End Sub

    ''' <summary>
    ''' Hold the last bounds seen in the Normal window state, so a maximized or minimized window
    ''' does not overwrite the saved values.
    ''' </summary>
    Dim mySize As System.Drawing.Size
    Dim myPos As System.Drawing.Point

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim keyCtrl As RegistryKey
        Dim iWidth As Integer
        Dim iHeight As Integer
        StatusBar1.Text = ""
        'レジストリよりウインドウの位置とサイズを復元
        keyCtrl = Registry.CurrentUser.CreateSubKey(REG_KEY)
        ' CreateSubKey opens the key, or creates it on first run. Missing values default to 20%
        ' offsets and 60% of the primary screen: 1920x1080 gives left 384, top 216, width 1152 and
        ' height 648.
        iWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        iHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        myPos.X = CType(keyCtrl.GetValue("LEFT", iWidth * 0.2), Integer)
        myPos.Y = CType(keyCtrl.GetValue("TOP", iHeight * 0.2), Integer)
        Me.Location = myPos
        mySize.Width = CType(keyCtrl.GetValue("WIDTH", iWidth * 0.6), Integer)
        mySize.Height = CType(keyCtrl.GetValue("HEIGHT", iHeight * 0.6), Integer)
        Me.Size = mySize
        keyCtrl.Close()
    End Sub

    Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If Me.WindowState = FormWindowState.Normal Then
            myPos = Me.Location
        End If
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Normal Then
            mySize = Me.Size
        End If
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim keyCtrl As RegistryKey
        keyCtrl = Registry.CurrentUser.CreateSubKey(REG_KEY)
        keyCtrl.SetValue("LEFT", myPos.X)
        keyCtrl.SetValue("TOP", myPos.Y)
        keyCtrl.SetValue("WIDTH", mySize.Width)
        keyCtrl.SetValue("HEIGHT", mySize.Height)
        keyCtrl.Close()
    End Sub

    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim param As Object
        Dim filepath As String
        param = e.Data.GetData(DataFormats.FileDrop)
        Me.Activate()
        For Each filepath In CType(param, IEnumerable)
            ' A path needs at least five characters, one before the four-character extension. Mid
            ' from length-3 takes the last four characters, uppercased so .csv and .CSV both pass,
            ' e.g. a.csv gives .CSV. Each dropped file is checked and opened separately.
            If Len(filepath) < 5 Then
                MessageBox.Show("CSVファイルとして" + filepath + "は認識できません。", "ファイル名のエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf Mid(filepath.ToUpper(), Len(filepath) - 3) <> ".CSV" Then
                MessageBox.Show("CSVファイルとして" + filepath + "は認識できません。", "ファイル名のエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                OpenSubWindow(filepath)
            End If
        Next
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Closing the form raises Closing, which saves the window bounds to the registry.
        Me.Close()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub


    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        ' The about box is shown modally through an Object variable, so showdialog is bound at run
        ' time.
        Dim aboutBox As Object = New Form4
        aboutBox.showdialog()
    End Sub


#End Region

End Class
