''' <summary>
''' Draws a tab strip entirely by itself. The constructor turns on user painting and double
''' buffering and fixes every tab at 100 by 30 pixels. OnPaint renders the whole control into an
''' off-screen bitmap, then copies that bitmap to the screen in one call. Each tab gets a Gainsboro
''' background, black edge lines and centred dim-gray text, and the selected tab's title is drawn in
''' bold. An ImageList icon is drawn at a tab's top-left corner when its index resolves. OnPaint
''' does not call CreatePen or CreateBrush.
''' </summary>
Friend NotInheritable Class FlatTabControl
    Inherits TabControl

    Public Sub New()

        ' UserPaint hands all drawing to OnPaint, AllPaintingInWmPaint drops the separate
        ' background erase, and ResizeRedraw repaints the whole control after every resize.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        MyBase.DoubleBuffered = True
        ' With Fixed sizing, every rectangle GetTabRect returns is 100 pixels wide and 30 high,
        ' whatever the length of the tab's title.
        Me.SizeMode = TabSizeMode.Fixed
        Me.ItemSize = New Size(100, 30)

    End Sub

    Protected Overrides Sub CreateHandle()

        MyBase.CreateHandle()
        ' This runs after the base handle exists, so tabs end up along the top even if Alignment
        ' was set to something else earlier.
        Me.Alignment = TabAlignment.Top

    End Sub

    ''' <summary>
    ''' CreatePen and CreateBrush each return a new GDI+ object that the caller owns and must
    ''' dispose.
    ''' </summary>
    Public Function CreatePen(ByVal color As Color) As Pen

        Return New System.Drawing.Pen(color)

    End Function

    Public Function CreateBrush(ByVal color As Color) As Brush

        Return New System.Drawing.SolidBrush(color)

    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        Dim bm As Bitmap
        Dim g As Graphics
        Dim i As Integer


        ' The bitmap is the off-screen canvas: everything below draws into g, and only the
        ' finished image reaches e.Graphics, so partly drawn tabs never show.
        bm = New Bitmap(Me.Width, Me.Height)
        g = Graphics.FromImage(bm)
        ' The selected tab's title is drawn in this bold font, released with the bitmap below.
        Dim boldFont As New Font(Me.Font.FontFamily, Me.Font.Size, FontStyle.Bold)

        Try

            ' With no tab pages, SelectedTab is Nothing and this throws; the empty Catch lets
            ' painting continue with just the background.
            Me.SelectedTab.BackColor = Color.Gainsboro

        Catch

        End Try

        g.Clear(Color.Gainsboro)

        g.FillRectangle(Brushes.Gainsboro, New Rectangle(10, 10, ItemSize.Height + 3, Me.Height))


        For i = 0 To Me.TabCount - 1

            Dim r As Rectangle

            r = Me.GetTabRect(i)

            g.DrawLine(Pens.Black, New Point(r.Right, r.Top), New Point(r.Right, r.Bottom))

            g.DrawLine(Pens.Black, New Point(r.Left, r.Top), New Point(r.Left, r.Bottom))

            If i <> Me.SelectedIndex Then

                g.FillRectangle(Brushes.Gainsboro, r)

                ' The fill already covers the left edge, and this line paints over the right one,
                ' so an unselected tab keeps neither black edge drawn above.
                g.DrawLine(Pens.Gainsboro, New Point(r.Right, r.Top), New Point(r.Right, r.Bottom))

                If ImageList IsNot Nothing Then

                    ' ImageIndex is -1 when a page has no image, and the ImageList indexer throws
                    ' for -1 or any index past its count; the Catch then draws the title alone.
                    Try

                        If ImageList.Images(TabPages(i).ImageIndex) IsNot Nothing Then

                            g.DrawImage(ImageList.Images(TabPages(i).ImageIndex), r.Location)
                            g.DrawString(" " & TabPages(i).Text, Me.Font, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center,
                                         .LineAlignment = StringAlignment.Center})

                        Else

                            g.DrawString(TabPages(i).Text, Me.Font, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center,
                                         .LineAlignment = StringAlignment.Center})

                        End If

                    Catch ex As Exception

                        g.DrawString(TabPages(i).Text, Me.Font, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center,
                                     .LineAlignment = StringAlignment.Center})

                    End Try

                Else

                    g.DrawString(TabPages(i).Text, Me.Font, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center, _
                                 .LineAlignment = StringAlignment.Center})

                End If

            Else

                Dim cb As New Drawing2D.ColorBlend
                cb.Colors = New Color() {Color.Gainsboro, Color.Gainsboro, Color.Gainsboro}
                cb.Positions = New Single() {0.0F, 0.5F, 1.0F}

                Dim b As New Drawing2D.LinearGradientBrush(r, Color.Gainsboro, Color.Gainsboro, 90.0F)
                b.InterpolationColors = cb
                g.FillRectangle(b, r)
                b.Dispose()

                g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                ' The fill covered the left edge, so it is drawn again, while the right edge at
                ' r.Right lies outside the fill and stays black, leaving the selected tab both
                ' borders.
                g.DrawLine(Pens.Black, New Point(r.Left, r.Top), New Point(r.Left, r.Bottom))

                If ImageList IsNot Nothing Then

                    Try

                        If ImageList.Images(TabPages(i).ImageIndex) IsNot Nothing Then

                            g.DrawImage(ImageList.Images(TabPages(i).ImageIndex), r.Location)
                            ' When the icon branch succeeds, the selected title uses Me.Font, so
                            ' bold appears only on a selected tab without a resolvable image.
                            g.DrawString(" " & TabPages(i).Text, Me.Font, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center,
                                         .LineAlignment = StringAlignment.Center})

                        Else

                            g.DrawString(TabPages(i).Text, boldFont, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center,
                                         .LineAlignment = StringAlignment.Center})

                        End If

                    Catch ex As Exception

                        g.DrawString(TabPages(i).Text, boldFont, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center,
                                     .LineAlignment = StringAlignment.Center})

                    End Try

                Else

                    g.DrawString(TabPages(i).Text, boldFont, Brushes.DimGray, r, New StringFormat With {.Alignment = StringAlignment.Center, _
                                 .LineAlignment = StringAlignment.Center})

                End If

            End If

        Next

        e.Graphics.DrawImage(bm, 0, 0)

        ' g is released before bm because it draws onto that bitmap, and the bold font is freed
        ' after its last use in the loop.
        g.Dispose()
        bm.Dispose()
        boldFont.Dispose()

    End Sub

End Class
