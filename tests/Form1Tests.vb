''' <summary>
''' Checks that Form1 builds an owner-drawn File menu with five items and a two-icon image list, and
''' that Exit closes the form. It also tests the sizes and pixel colours each item reports when its
''' measure and draw handlers are run. Measure and Draw raise the item's protected events by
''' reflection on offscreen bitmaps. At then turns chosen pixels into "R,G,B" strings for
''' comparison.
''' </summary>
Public Class Form1Tests

    'Raise a menu item's owner-draw events as the menu does, through its protected methods

    Private Shared Sub Raise(ByVal item As MenuItem, ByVal name As String, ByVal e As EventArgs)
        ' OnMeasureItem and OnDrawItem are protected, so reflection is the only way to raise the
        ' MeasureItem and DrawItem events the form handles without opening a real menu.
        GetType(MenuItem).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item, New Object() {e})
    End Sub

    Private Shared Function Measure(ByVal item As MenuItem) As Size
        ' The 1x1 bitmap only supplies a Graphics object; the handler reports its size by writing
        ' ItemWidth and ItemHeight back into e.
        Dim e As New MeasureItemEventArgs(Graphics.FromImage(New Bitmap(1, 1)), 0)
        Raise(item, "OnMeasureItem", e)
        Return New Size(e.ItemWidth, e.ItemHeight)
    End Function

    Private Shared Function Draw(ByVal item As MenuItem, ByVal state As Integer, ByVal width As Integer, ByVal height As Integer) As Bitmap
        Dim bmp As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(bmp)
            ' The integer state is cast to DrawItemState flags, so tests can pass combinations
            ' such as 257 (Selected plus NoAccelerator) directly.
            Raise(item, "OnDrawItem", New DrawItemEventArgs(g, SystemFonts.MenuFont, New Rectangle(0, 0, width, height), 0, CType(state, DrawItemState)))
        End Using
        Return bmp
    End Function

    Private Shared Function At(ByVal bmp As Bitmap, ByVal x As Integer, ByVal y As Integer) As String
        Dim c As Color = bmp.GetPixel(x, y)
        ' Alpha is left out, so only the colour channels are compared, and a failed assertion
        ' shows a readable triple.
        Return c.R & "," & c.G & "," & c.B
    End Function

    <Fact()> _
    Public Sub NewForm1BuildsTheFileMenuAndLoadsTheIcons()
        Using f As New Form1
            Assert.Equal(1, f.Menu.MenuItems.Count)
            Dim file As MenuItem = f.Menu.MenuItems(0)
            Assert.Equal("File", file.Text)
            Assert.True(file.OwnerDraw)
            Dim texts() As String = {"New", "Open", "Save", "-", "Exit"}
            Dim keys() As Shortcut = {Shortcut.CtrlN, Shortcut.CtrlO, Shortcut.CtrlS, Shortcut.None, Shortcut.AltF4}
            Assert.Equal(5, file.MenuItems.Count)
            For i As Integer = 0 To 4
                Assert.Equal(texts(i), file.MenuItems(i).Text)
                Assert.Equal(keys(i), file.MenuItems(i).Shortcut)
                Assert.True(file.MenuItems(i).OwnerDraw)
            Next
            ' ImageList1 is not public, so it is read by reflection from the instance.
            Dim icons As ImageList = GetType(Form1).GetProperty("ImageList1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f, Nothing)
            Assert.Equal(2, icons.Images.Count)
            For Each icon As Image In icons.Images
                Assert.Equal(New Size(16, 16), icon.Size)
            Next
        End Using
    End Sub

    <Fact()> _
    Public Sub ExitClosesTheForm()
        Using f As New Form1
            f.Show()
            ' Index 4 is Exit, after New, Open, Save and the separator.
            f.Menu.MenuItems(0).MenuItems(4).PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact()> _
    Public Sub FileBarItemHighlightsOnlyItsWholeStates()
        Using f As New Form1
            Dim file As MenuItem = f.Menu.MenuItems(0)
            Assert.Equal(New Size(30, 30), Measure(file))
            ' 257 is Selected plus NoAccelerator, 320 is HotLight plus NoAccelerator, and 1 is
            ' Selected alone; each of these exact values must give the highlight colours.
            For Each state As Integer In New Integer() {257, 320, 1}
                Dim bmp As Bitmap = Draw(file, state, 30, 30)
                Assert.Equal("49,106,197", At(bmp, 0, 0))
                Assert.Equal("193,210,238", At(bmp, 2, 27))
            Next
            ' 0, 64 (HotLight alone) and 321 (all three flags together) must give the plain bar
            ' colour instead, so the handler matches whole state values rather than single flags.
            For Each state As Integer In New Integer() {0, 64, 321}
                Assert.Equal("236,233,216", At(Draw(file, state, 30, 30), 2, 27))
            Next
        End Using
    End Sub

    <Fact()> _
    Public Sub DropDownItemsDrawHighlightOrGutter()
        Using f As New Form1
            For Each i As Integer In New Integer() {0, 1, 2, 4}
                Dim item As MenuItem = f.Menu.MenuItems(0).MenuItems(i)
                Assert.Equal(New Size(150, 25), Measure(item))
                For Each state As Integer In New Integer() {257, 1}
                    Dim bmp As Bitmap = Draw(item, state, 150, 25)
                    ' Pixel x=1 is on the left edge and x=100 is well inside the item, so the two
                    ' pixels check different parts of the highlight.
                    Assert.Equal("49,106,197", At(bmp, 1, 12))
                    Assert.Equal("193,210,238", At(bmp, 100, 12))
                Next
                For Each state As Integer In New Integer() {0, 320}
                    Dim bmp As Bitmap = Draw(item, state, 150, 25)
                    ' Unselected items show the gutter colour at x=3 and white further right.
                    Assert.Equal("239,237,222", At(bmp, 3, 12))
                    Assert.Equal("255,255,255", At(bmp, 100, 12))
                Next
            Next
        End Using
    End Sub

    <Fact()> _
    Public Sub SeparatorDrawsGutterFillAndLine()
        Using f As New Form1
            Dim separator As MenuItem = f.Menu.MenuItems(0).MenuItems(3)
            Assert.Equal(New Size(150, 10), Measure(separator))
            Dim bmp As Bitmap = Draw(separator, 0, 150, 10)
            Assert.Equal("239,237,222", At(bmp, 10, 2))
            Assert.Equal("255,255,255", At(bmp, 100, 2))
            ' Row 5 has the gutter colour even at x=100, while rows 2 and 6 are white there, so
            ' the drawn line is only on row 5.
            Assert.Equal("239,237,222", At(bmp, 100, 5))
            Assert.Equal("255,255,255", At(bmp, 100, 6))
        End Using
    End Sub

End Class
