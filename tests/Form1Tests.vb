''' <summary>
''' Checks the main window from start to exit: what Sub Main shows, how exiting stores bounds that
''' the next Form1 restores, and the modal version box. The base class clears the saved-bounds key
''' first, so each start sees defaults.
''' </summary>
Public Class Form1Tests
    Inherits SavedBoundsSetAside

    <Fact>
    Public Sub MainRunsTheMdiWindowAtDefaultBounds()
        Dim main As Form = Nothing
        Dim caption As String = Nothing
        Dim menus As String() = Nothing
        Dim bounds As Rectangle
        ' Watch sees the window because Main opens it after this call, and closing it ends Main's
        ' message loop so Main returns.
        Using Watch(Sub(f)
                        main = f
                        caption = f.Text
                        menus = f.Menu.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).ToArray()
                        bounds = f.Bounds
                        f.Close()
                    End Sub)
            Form1.Main()
        End Using
        Dim screenSize = Screen.PrimaryScreen.Bounds.Size
        Assert.IsType(Of Form1)(main)
        Assert.Equal("CsvView Version1.0", caption)
        Assert.Equal({"ファイル(&F)", "ウインドウ(&W)"}, menus)
        ' The default is a 20% margin and 60% size of the primary screen, e.g. on 1920x1080 the
        ' rectangle is (384, 216, 1152, 648).
        Assert.Equal(New Rectangle(CInt(screenSize.Width * 0.2), CInt(screenSize.Height * 0.2),
                                   CInt(screenSize.Width * 0.6), CInt(screenSize.Height * 0.6)), bounds)
    End Sub

    <Fact>
    Public Sub ExitSavesTheBoundsThatTheNextStartRestores()
        Dim moved As New Rectangle(40, 50, 500, 400)
        Using first As New Form1
            first.Show()
            first.Bounds = moved
            ' The sixth item of the first menu disposes the form and leaves its last bounds for
            ' the next instance to read.
            first.Menu.MenuItems(0).MenuItems(5).PerformClick()
            Assert.True(first.IsDisposed)
        End Using
        Using second As New Form1
            second.Show()
            Assert.Equal(moved, second.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub VersionMenuShowsTheVersionBoxUntilOk()
        Dim shown As String = Nothing
        Using main As New Form1
            main.Show()
            ' Clicking the box's only button dismisses the modal box, which lets PerformClick
            ' below return.
            Using Watch(Sub(box)
                            shown = box.Controls.OfType(Of Label)().Single().Text
                            box.Controls.OfType(Of Button)().Single().PerformClick()
                        End Sub)
                main.Menu.MenuItems(0).MenuItems(3).PerformClick()
            End Using
            Assert.Equal("CsvView Version1.0", shown)
            Assert.True(main.Visible)
            ' The box has closed and only the main window remains open.
            Assert.Equal(1, Application.OpenForms.Count)
        End Using
    End Sub
End Class
