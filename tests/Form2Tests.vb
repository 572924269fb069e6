''' <summary>
''' Checks how Form1 opens CSV files in MDI children: through OpenSubWindow, the file menu and drag
''' and drop. It also checks the close item and the window-menu layouts. DropTarget subclasses Form1
''' to reach its protected drag handlers.
''' </summary>
Public Class Form2Tests
    Inherits SavedBoundsSetAside

    Private Class DropTarget
        Inherits Form1

        ''' <summary>
        ''' The effect starts as None, so the returned value is whatever OnDragEnter chose.
        ''' </summary>
        Function DragEffect(data As IDataObject) As DragDropEffects
            Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            OnDragEnter(e)
            Return e.Effect
        End Function

        Sub Drop(ParamArray files As String())
            OnDragDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
        End Sub
    End Class

    <Fact>
    Public Sub OpenSubWindowShowsEveryRecordInItsColumns()
        ' After joining the quoted line break, the third record is x""y, twolines, 3, 4, so the
        ' widest record gives four columns and shorter rows simply carry fewer subitems.
        Dim path = WriteCsv("open.csv", "a,""b,c"",d" & vbLf & "名前,値" & vbLf & """x""""y"",""two" & vbLf & "lines"",3,4" & vbLf)
        Using main As New Form1
            main.Show()
            main.OpenSubWindow(path)
            Dim child = main.MdiChildren.Single()
            Assert.Equal(path, child.Text)
            Assert.Equal(4, child.Controls.OfType(Of ListView)().Single().Columns.Count)
            Assert.Equal({New String() {"a", "b,c", "d"}, New String() {"名前", "値"}, New String() {"x""""y", "twolines", "3", "4"}}, Cells(child))
            ' A good open leaves the status bar empty.
            Assert.Equal("", main.Controls.OfType(Of StatusBar)().Single().Text)
        End Using
    End Sub

    <Fact>
    Public Sub MissingFileShowsAnErrorAndCancelledDialogOpensNothing()
        Dim boxes As New List(Of String)
        Using main As New Form1
            main.Show()
            Using Watch(Sub(box)
                            boxes.Add(box.Text)
                            box.Close()
                        End Sub)
                ' The missing file raises the error box, yet a child is still created; it has no
                ' rows because ReadCsvFile returns before reading.
                main.OpenSubWindow(Path.Combine(Path.GetTempPath(), "CsvView01Tests", "missing.csv"))
                Assert.Empty(Cells(main.MdiChildren.Single()))
                ' Removing the empty child lets the next check show that the cancelled dialog adds
                ' none.
                main.MdiChildren.Single().Dispose()
                ' Watch closes the open dialog as the second box, and cancelling it opens nothing.
                main.Menu.MenuItems(0).MenuItems(0).PerformClick()
            End Using
            Assert.Equal(2, boxes.Count)
            Assert.Equal("ファイルのエラー", boxes(0))
            Assert.Empty(main.MdiChildren)
        End Using
    End Sub

    <Fact>
    Public Sub DroppedCsvFilesOpenAndOtherNamesAreRefused()
        Dim upper = WriteCsv("UPPER.CSV", "1,2" & vbLf)
        Dim lower = WriteCsv("lower.csv", "3" & vbLf)
        Dim boxes As New List(Of String)
        Using main As New DropTarget
            main.Show()
            Assert.Equal(DragDropEffects.All, main.DragEffect(New DataObject(DataFormats.FileDrop, {upper})))
            Assert.Equal(DragDropEffects.None, main.DragEffect(New DataObject(DataFormats.Text, "text")))
            Using Watch(Sub(box)
                            boxes.Add(box.Text)
                            box.Close()
                        End Sub)
                ' Upper-case ".CSV" is accepted; "notes.txt" and a bare ".csv" each raise a name
                ' error box, and the two valid files open in drop order.
                main.Drop(upper, "notes.txt", ".csv", lower)
            End Using
            Assert.Equal({"ファイル名のエラー", "ファイル名のエラー"}, boxes)
            Assert.Equal({upper, lower}, main.MdiChildren.Select(Function(c) c.Text))
        End Using
    End Sub

    <Fact>
    Public Sub CloseMenuClosesOnlyTheActiveChild()
        Using main As New Form1
            main.Show()
            Dim closeItem = main.Menu.MenuItems(0).MenuItems(1)
            ' With no child open the close item does nothing; after two opens it closes only the
            ' active, last-opened one, leaving the child showing "1".
            closeItem.PerformClick()
            main.OpenSubWindow(WriteCsv("first.csv", "1" & vbLf))
            main.OpenSubWindow(WriteCsv("second.csv", "2" & vbLf))
            closeItem.PerformClick()
            Assert.Equal({"1"}, Cells(main.MdiChildren.Single()).Single())
        End Using
    End Sub

    <Fact>
    Public Sub WindowMenuTilesAndCascadesTheChildren()
        Using main As New Form1
            main.Show()
            main.OpenSubWindow(WriteCsv("first.csv", "1" & vbLf))
            main.OpenSubWindow(WriteCsv("second.csv", "2" & vbLf))
            Dim windowMenu = main.Menu.MenuItems(1)
            Dim a = main.MdiChildren(0), b = main.MdiChildren(1)
            ' The first item stacks the children vertically, the second places them side by side,
            ' and the third cascades them into overlapping, offset windows.
            windowMenu.MenuItems(0).PerformClick()
            Assert.Equal(a.Left, b.Left)
            Assert.False(a.Bounds.IntersectsWith(b.Bounds))
            windowMenu.MenuItems(1).PerformClick()
            Assert.Equal(a.Top, b.Top)
            Assert.False(a.Bounds.IntersectsWith(b.Bounds))
            windowMenu.MenuItems(2).PerformClick()
            Assert.NotEqual(a.Left, b.Left)
            Assert.True(a.Bounds.IntersectsWith(b.Bounds))
        End Using
    End Sub
End Class
