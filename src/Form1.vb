''' <summary>
''' Runs a Windows Forms window whose menu items are owner-drawn: each MeasureItem handler sets an
''' item's size, and the matching DrawItem handler paints that item's background, border, text and
''' icon inside the bounds it receives. The handlers share three colour fields: a white background,
''' a pale highlight and a gray used for the left icon column. Selected or hot items get the
''' highlight fill and a blue border, while others get a flat look. A fifth item is drawn as a
''' separator line, and clicking the sixth item closes the form.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' STAThread gives the UI thread the single-threaded apartment that Windows Forms needs; Run
    ''' keeps a message loop alive until the new form closes.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    ''' <summary>
    ''' These colours are shared by every DrawItem handler, so changing one restyles all the
    ''' custom-drawn items together.
    ''' </summary>
    Dim NormalItemColor As Color = Color.FromArgb(255, 255, 255)
    Dim HighLightItemColor As Color = Color.FromArgb(193, 210, 238)
    Dim MyGray As Color = Color.FromArgb(239, 237, 222)

    'MenuItem1 Draw Code

    Private Sub MenuItem1_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles MenuItem1.MeasureItem
        ' The 30 by 30 size set here becomes the e.Bounds that MenuItem1_DrawItem later paints
        ' into.
        e.ItemWidth = 30
        e.ItemHeight = 30
    End Sub

    Private Sub MenuItem1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MenuItem1.DrawItem

        ' IsSelected is 1 only for state values 257 or 320; the next test also accepts a raw state
        ' of 1 as highlighted.
        Dim IsSelected As Integer
        Dim backcolor As Color
        Dim bord As Graphics

        'Set ondrawing menu item

        If e.State = 257 Or e.State = 320 Then
            IsSelected = 1
        Else
            IsSelected = 0
        End If

        If IsSelected = 1 Or e.State = 1 Then

            backcolor = Color.FromArgb(138, 134, 122)
            Using BackBrush As New SolidBrush(HighLightItemColor), BordPen As New Pen(Color.FromArgb(49, 106, 197)), TextFont As New Font("Tahoma", 10, FontStyle.Regular), TextBrush As New SolidBrush(Color.Black)
                With e.Graphics
                    .FillRectangle(BackBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                    ' DrawRectangle covers one pixel more than the given height, so Height - 1
                    ' keeps the bottom edge inside the bounds: with Height 30 the border spans
                    ' rows Y to Y+29.
                    .DrawRectangle(BordPen, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height - 1)
                    ' sender is late-bound here, so Text is looked up at run time on whatever menu
                    ' item raised the event.
                    .DrawString(sender.text, TextFont, TextBrush, e.Bounds.X + 5, e.Bounds.Y)
                End With
            End Using

        Else

            backcolor = Color.FromArgb(236, 233, 216)
            bord = e.Graphics
            Using BackBrush As New SolidBrush(backcolor), BordPen As New Pen(backcolor), TextFont As New Font("Tahoma", 10, FontStyle.Regular), TextBrush As New SolidBrush(Color.Black)
                bord.FillRectangle(BackBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                bord.DrawRectangle(BordPen, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height - 1)
                bord.DrawString(sender.text, TextFont, TextBrush, e.Bounds.X + 5, e.Bounds.Y)
            End Using

        End If

    End Sub

    'Menuitem2,3,4,6 draw code

    Private Sub MenuItem2_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles MenuItem2.MeasureItem, MenuItem3.MeasureItem, MenuItem4.MeasureItem, MenuItem6.MeasureItem
        e.ItemHeight = 25
        e.ItemWidth = 150
    End Sub

    Private Sub MenuItem2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MenuItem2.DrawItem, MenuItem3.DrawItem, MenuItem4.DrawItem, MenuItem6.DrawItem

        Dim backcolor, ForeC, BordC As Color
        Dim Item As Integer

        ' Only state values 257 and 1 count as highlighted; any other value falls through to the
        ' normal look and icon.
        If e.State = 257 Or e.State = 1 Then

            backcolor = HighLightItemColor
            ForeC = Color.FromArgb(0, 0, 0)
            BordC = Color.FromArgb(49, 106, 197)
            ' Index 0 picks the highlight icon and index 1 picks the normal one, so all four items
            ' share the same pair of images.
            Item = 0

            ' Images(Item) hands out a new copy of the icon, so it is disposed with the brushes.
            Using BackBrush As New SolidBrush(backcolor), BordPen As New Pen(BordC), TextFont As New Font("Tahoma", 10), TextBrush As New SolidBrush(ForeC), ItemIcon As Image = Me.ImageList1.Images(Item)
                With e.Graphics
                    .FillRectangle(BackBrush, e.Bounds.X + 1, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                    ' With X + 1 and Width - 2, the right border lands at X + Width - 1, the last
                    ' pixel column inside the bounds.
                    .DrawRectangle(BordPen, e.Bounds.X + 1, e.Bounds.Y, e.Bounds.Width - 2, e.Bounds.Height - 1)
                    ' The label and shortcut use fixed x positions 35 and 120, while the icon is
                    ' offset from e.Bounds.X.
                    .DrawString(sender.text, TextFont, TextBrush, 35, e.Bounds.Y + 5)
                    .DrawString(sender.Shortcut.ToString(), TextFont, TextBrush, 120, e.Bounds.Y + 5)
                    .DrawImage(ItemIcon, e.Bounds.X + 7, e.Bounds.Y + 5)
                End With
            End Using

        Else

            backcolor = NormalItemColor
            ForeC = Color.FromArgb(0, 0, 0)
            BordC = backcolor
            Item = 1

            Using BackBrush As New SolidBrush(backcolor), GrayBrush As New SolidBrush(MyGray), BordPen As New Pen(BordC), TextFont As New Font("Tahoma", 10), TextBrush As New SolidBrush(ForeC), ItemIcon As Image = Me.ImageList1.Images(Item)
                With e.Graphics
                    .FillRectangle(BackBrush, e.Bounds.X + 1, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                    ' The gray strip is painted over the white fill to form the icon column, so
                    ' the order of these two fills matters.
                    .FillRectangle(GrayBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.X + 32, e.Bounds.Height)
                    ' This pen has the same colour as the background, so the border is drawn but
                    ' cannot be seen against the fill.
                    .DrawRectangle(BordPen, e.Bounds.X + 32, e.Bounds.Y, e.Bounds.Width - 33, e.Bounds.Height - 1)
                    .DrawString(sender.text, TextFont, TextBrush, 35, e.Bounds.Y + 5)
                    .DrawString(sender.Shortcut.ToString(), TextFont, TextBrush, 120, e.Bounds.Y + 5)
                    .DrawImage(ItemIcon, e.Bounds.X + 7, e.Bounds.Y + 5)
                End With
            End Using

        End If

    End Sub

    'MenuItem5 seperator draw code

    Private Sub MenuItem5_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles MenuItem5.MeasureItem
        ' A height of 10 places the separator lines drawn below at Y+5 and Y+6, near the middle of
        ' the item.
        e.ItemHeight = 10
        e.ItemWidth = 150
    End Sub

    Private Sub MenuItem5_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MenuItem5.DrawItem
        Using BackBrush As New SolidBrush(NormalItemColor), WhitePen As New Pen(Color.White), GrayBrush As New SolidBrush(MyGray), GrayPen As New Pen(MyGray)
            With e.Graphics
                .FillRectangle(BackBrush, e.Bounds.X + 36, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                .DrawLine(WhitePen, e.Bounds.X + 36, e.Bounds.Y + 6, e.Bounds.Width, e.Bounds.Y + 6)
                .FillRectangle(GrayBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.X + 32, e.Bounds.Height)
                ' The gray line at Y+5 sits just above the white line at Y+6, so together they
                ' form a two-tone rule.
                .DrawLine(GrayPen, e.Bounds.X + 36, e.Bounds.Y + 5, e.Bounds.Width, e.Bounds.Y + 5)
            End With
        End Using

    End Sub

    'MenuItem6 exit code

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' Closing this form ends the message loop started in Main, which ends the program.
        Me.Close()
    End Sub

End Class
