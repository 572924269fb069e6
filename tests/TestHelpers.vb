' Forms share one display and the registry key, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the user's saved window bounds aside before each test and puts them back after, so each
''' test starts with no key and leaves none of its own.
''' </summary>
Public MustInherit Class SavedBoundsSetAside
    Implements IDisposable

    Private Const PARENT_KEY As String = "SOFTWARE\myTool"
    Private Const REG_KEY As String = PARENT_KEY & "\CsvView01"
    Private ReadOnly saved As New Dictionary(Of String, Object)
    Private ReadOnly hadParent As Boolean

    Protected Sub New()
        Using parent = Registry.CurrentUser.OpenSubKey(PARENT_KEY)
            hadParent = parent IsNot Nothing
        End Using
        Using key = Registry.CurrentUser.OpenSubKey(REG_KEY)
            If key IsNot Nothing Then
                For Each name In key.GetValueNames()
                    saved(name) = key.GetValue(name)
                Next
            End If
        End Using
        Registry.CurrentUser.DeleteSubKeyTree(REG_KEY, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(If(hadParent, REG_KEY, PARENT_KEY), False)
        If saved.Count = 0 Then Exit Sub
        Using key = Registry.CurrentUser.CreateSubKey(REG_KEY)
            For Each pair In saved
                key.SetValue(pair.Key, pair.Value)
            Next
        End Using
    End Sub
End Class

Module TestHelpers
    Function WriteCsv(name As String, text As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "CsvView01Tests", name)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllText(path, text)
        Return path
    End Function

    ''' <summary>
    ''' Starts a timer that hands handle every top-level form opened after this call (a modal box, or
    ''' the window that Sub Main runs) on each tick while the form stays open. Dispose it to stop.
    ''' </summary>
    Function Watch(handle As Action(Of Form)) As Timer
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.TopLevel AndAlso Not before.Contains(f) Then handle(f)
                Next
            End Sub
        timer.Start()
        Return timer
    End Function

    Function Cells(child As Form) As String()()
        Return child.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().
            Select(Function(item) item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToArray()
    End Function
End Module
