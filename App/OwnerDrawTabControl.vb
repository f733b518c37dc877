' A tab control that paints every tab itself and, while ShowIndicators is on, draws a small close
' box on each tab; clicking the box on the selected tab removes and disposes that page. The
' constructor fixes the padding and indicator size, builds three indicator bitmaps once, and
' routes every DrawItem event to DrawTabItem. Because tab size is fixed, UpdateItemSize recomputes
' ItemSize from the widest and tallest caption when the font changes, a control is added or a page
' is closed. The color and ShowIndicators setters only store the value and call Refresh, so they
' repaint without resizing the tabs.
Partial Public NotInheritable Class OwnerDrawTabControl

    ''' <summary>
    ''' Draws its own tabs with 4 pixels of padding and a 16 by 16 close indicator on each, placed
    ''' at the tab's right edge.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Order matters here: the offset is derived from width and padding, and
        ' CreateIndicatorImages sizes its bitmaps from width and height, so all three must be set
        ' first.
        _padding = 4
        _indicatorWidth = 16
        _indicatorHeight = 16
        ' With padding 4 and width 16 the offset is (20, 4). The box starts 20 px left of a tab's
        ' right edge, which leaves a 4 px margin after its 16 px width. Y is 4 px from the
        ' control's top, not from the tab's top.
        _indicatorOffset = New Point(_indicatorWidth + _padding, _padding)
        ' OwnerDrawFixed is what makes DrawItem fire for each tab, and Fixed makes ItemSize the
        ' size of every tab.
        DrawMode = TabDrawMode.OwnerDrawFixed
        SizeMode = TabSizeMode.Fixed
        CreateIndicatorImages()
        AddHandler DrawItem, AddressOf DrawTabItem
    End Sub
#Region "Colores"
    Private _unselectedTabColor As Color
    Private _selectedTabColor As Color
    Private _selectedTextColor As Color
    Private _unselectedTextColor As Color
    Private _borderColor As Color

    Public Property SelectedTextColor() As Color
        Get
            Return _selectedTextColor
        End Get
        Set(ByVal value As Color)
            _selectedTextColor = value
            Refresh()
        End Set
    End Property

    Public Property UnselectedTextColor() As Color
        Get
            Return _unselectedTextColor
        End Get
        Set(ByVal value As Color)
            _unselectedTextColor = value
            Refresh()
        End Set
    End Property

    Public Property UnselectedTabColor() As Color
        Get
            Return _unselectedTabColor
        End Get
        Set(ByVal value As Color)
            _unselectedTabColor = value
            Refresh()
        End Set
    End Property

    Public Property SelectedTabColor() As Color
        Get
            Return _selectedTabColor
        End Get
        Set(ByVal value As Color)
            _selectedTabColor = value
            Refresh()
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Refresh()
        End Set
    End Property
#End Region
#Region "Cosas del Control"
    'Fuente
    Private _textFont As Font
    Private _selectedTextFont As Font

    ''' <summary>
    ''' Caption measurement depends on the font, so setting it resizes the tabs.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
            UpdateItemSize()
        End Set

    End Property
#End Region
#Region "Indicadores"
    Private _padding As Integer
    Private _indicatorWidth As Integer
    Private _indicatorHeight As Integer
    ''' <summary>
    ''' The indicator bitmaps are built once in the constructor, from the sizes set there.
    ''' </summary>
    Private _indicatorImage As Bitmap
    Private _inactiveIndicatorImage As Bitmap
    Private _hoverIndicatorImage As Bitmap
    Private _indicatorOffset As Point
    Private _showIndicators As Boolean

    Public Property ShowIndicators() As Boolean
        Get
            Return _showIndicators
        End Get
        Set(ByVal value As Boolean)
            _showIndicators = value
            Refresh()
        End Set
    End Property

    'TabItemSize
    Private Sub UpdateItemSize()
        ' Nothing is 0 for Integer, so with no pages ItemSize becomes only the padding: 8 by 8, or
        ' 24 by 8 with indicators.
        Dim widest As Integer = Nothing
        Dim tallest As Integer = Nothing

        For Each page As TabPage In Me.TabPages
            Dim textSize As SizeF
            ' Each caption is measured with its page's Graphics but with this control's Font, the
            ' same font DrawTabItem draws with.
            Using pageGraphics As Graphics = page.CreateGraphics()
                textSize = pageGraphics.MeasureString(page.Text, Me.Font)
            End Using

            If widest < textSize.Width Then
                ' CInt rounds to the nearest integer. For example, a widest caption of 57.6 px
                ' gives 58, so with indicators the width is 58 + 16 + 8 = 82. The text starts at 4
                ' and the box fills 62 to 78.
                widest = CInt(textSize.Width)
            End If

            If tallest < textSize.Height Then
                tallest = CInt(textSize.Height)
            End If
        Next

        If _showIndicators Then
            Me.ItemSize = New Size(widest + (_indicatorWidth + _padding * 2), tallest + _padding * 2)
        Else
            Me.ItemSize = New Size(widest + _padding * 2, tallest + _padding * 2)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Runs for each tab on every paint. It fills the tab rectangle, draws the caption inset by the
    ''' padding, then draws the indicator. The brushes are created per call and disposed at the end.
    ''' </summary>
    Private Sub DrawTabItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Dim unselectedTabBrush As Brush
        Dim selectedTabBrush As Brush
        Dim unselectedTextBrush As Brush
        Dim selectedTextBrush As Brush
        Dim tabBounds As Rectangle = GetTabRect(e.Index)
        Dim tabText As String = Me.TabPages(e.Index).Text

        selectedTextBrush = New SolidBrush(_selectedTextColor)
        unselectedTextBrush = New SolidBrush(_unselectedTextColor)
        selectedTabBrush = New SolidBrush(_selectedTabColor)
        unselectedTabBrush = New SolidBrush(_unselectedTabColor)

        ' The state may carry other flags, such as Focus, beside Selected.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.FillRectangle(selectedTabBrush, tabBounds)
            e.Graphics.DrawString(tabText, Me.Font, selectedTextBrush, New PointF(tabBounds.X + _padding, tabBounds.Y + _padding))
        Else
            e.Graphics.FillRectangle(unselectedTabBrush, tabBounds)
            e.Graphics.DrawString(tabText, Me.Font, unselectedTextBrush, New PointF(tabBounds.X + _padding, tabBounds.Y + _padding))
        End If

        If _showIndicators Then
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' The selected tab gets the white box with the red cross, and every other tab gets
                ' the gray one.
                e.Graphics.DrawImage(_indicatorImage, New Point(tabBounds.X + tabBounds.Width - _indicatorOffset.X, _indicatorOffset.Y))
            Else
                e.Graphics.DrawImage(_inactiveIndicatorImage, New Point(tabBounds.X + tabBounds.Width - _indicatorOffset.X, _indicatorOffset.Y))
            End If
        End If

        selectedTextBrush.Dispose()
        unselectedTextBrush.Dispose()
        selectedTabBrush.Dispose()
        unselectedTabBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Builds three 16 by 16 images: normal, inactive and hover. With a 1 px border pen, the cross
    ''' runs from (2,2) to (13,13) and from (13,2) to (2,13). The border rectangle spans 0 to 15, so
    ''' it stays inside the 16 px bitmap.
    ''' </summary>
    Private Sub CreateIndicatorImages()
        Dim borderPen As Pen = New Pen(Color.Black, 1)
        _indicatorImage = New Bitmap(_indicatorWidth, _indicatorHeight)
        _inactiveIndicatorImage = New Bitmap(_indicatorWidth, _indicatorHeight)
        _hoverIndicatorImage = New Bitmap(_indicatorWidth, _indicatorHeight)

        Dim topLeft As Point = New Point(CInt(borderPen.Width + 1), CInt(borderPen.Width + 1))
        Dim topRight As Point = New Point(CInt(_indicatorWidth - borderPen.Width - 2), CInt(borderPen.Width + 1))
        Dim bottomRight As Point = New Point(CInt(_indicatorWidth - borderPen.Width - 2), CInt(_indicatorHeight - borderPen.Width - 2))
        Dim bottomLeft As Point = New Point(CInt(borderPen.Width + 1), CInt(_indicatorHeight - borderPen.Width - 2))

        ' Brushes.White is a shared system brush, so it is reassigned rather than disposed.
        Dim background As Brush = Brushes.White
        Dim crossPen As Pen = New Pen(Color.Red, 2)
        Using g As Graphics = Graphics.FromImage(_indicatorImage)
            g.FillRectangle(background, _indicatorImage.GetBounds(GraphicsUnit.Pixel))
            g.DrawRectangle(borderPen, 0, 0, _indicatorWidth - borderPen.Width, _indicatorHeight - borderPen.Width)
            g.DrawLine(crossPen, topLeft, bottomRight)
            g.DrawLine(crossPen, topRight, bottomLeft)
        End Using

        background = Brushes.LightGray
        crossPen = New Pen(Color.DimGray, 2)
        Using g As Graphics = Graphics.FromImage(_inactiveIndicatorImage)
            g.FillRectangle(background, _inactiveIndicatorImage.GetBounds(GraphicsUnit.Pixel))
            g.DrawRectangle(borderPen, 0, 0, _indicatorWidth - borderPen.Width, _indicatorHeight - borderPen.Width)
            g.DrawLine(crossPen, topLeft, bottomRight)
            g.DrawLine(crossPen, topRight, bottomLeft)
        End Using

        background = Brushes.Red
        Dim hoverPen As Pen = New Pen(Color.White, 2)
        Using g As Graphics = Graphics.FromImage(_hoverIndicatorImage)
            g.FillRectangle(background, _hoverIndicatorImage.GetBounds(GraphicsUnit.Pixel))
            g.DrawRectangle(borderPen, 0, 0, _indicatorWidth - borderPen.Width, _indicatorHeight - borderPen.Width)
            g.DrawLine(hoverPen, topLeft, bottomRight)
            g.DrawLine(hoverPen, topRight, bottomLeft)
        End Using
    End Sub

    ''' <summary>
    ''' Hit-tests only the selected tab's box, using the same geometry as DrawTabItem. It returns
    ''' early when indicators are hidden or when SelectedIndex is -1, which means no tab is
    ''' selected.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        If Not _showIndicators OrElse SelectedIndex < 0 Then
            Return
        End If

        Dim tabBounds As Rectangle = GetTabRect(SelectedIndex)
        Dim indicatorTop As Integer = _indicatorOffset.Y
        Dim indicatorBounds As Rectangle = New Rectangle(New Point(tabBounds.X + tabBounds.Width - _indicatorOffset.X, indicatorTop), New Size(_indicatorWidth, _indicatorHeight))

        If indicatorBounds.Contains(e.Location) Then
            Dim page As TabPage = TabPages(SelectedIndex)
            ' The page is taken out of the collection before it is disposed. Item size is then
            ' recomputed from the captions that remain.
            TabPages.Remove(page)
            page.Dispose()

            UpdateItemSize()
        End If
    End Sub

    ''' <summary>
    ''' Paints straight onto the control outside the normal paint cycle. The selected tab's box
    ''' shows the hover image while the pointer is inside it and the normal image otherwise; the
    ''' next full repaint redraws it through DrawTabItem.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If _showIndicators Then
            Try
                Dim tabBounds As Rectangle = GetTabRect(SelectedIndex)
                Dim indicatorBounds As Rectangle = New Rectangle(New Point(tabBounds.X + tabBounds.Width - _indicatorOffset.X, _indicatorOffset.Y), New Size(_indicatorWidth, _indicatorHeight))

                Using controlGraphics As Graphics = Me.CreateGraphics()
                    If indicatorBounds.Contains(e.Location) Then
                        controlGraphics.DrawImage(_hoverIndicatorImage, New Point(tabBounds.X + tabBounds.Width - _indicatorOffset.X, _indicatorOffset.Y))
                        Return
                    End If

                    controlGraphics.DrawImage(_indicatorImage, New Point(tabBounds.X + tabBounds.Width - _indicatorOffset.X, _indicatorOffset.Y))
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub

    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        ' New pages take the unselected tab color as their background. The base call raises
        ' ControlAdded, and the resize runs afterwards so the new page's caption is included in
        ' the measurement.
        e.Control.BackColor = _unselectedTabColor
        MyBase.OnControlAdded(e)

        UpdateItemSize()
    End Sub
End Class
