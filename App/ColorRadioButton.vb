' Draws a coloured circle over a RadioButton's standard glyph, using CheckedColor or
' UncheckedColor according to Checked. Color.Empty in either property means no custom circle, so
' only the base glyph shows. On each paint the base control draws first, then SetCircle rebuilds
' the geometry, brush and pen from the current Height, and OnPaint fills the circle, adds a white
' radial highlight and a dim grey outline.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public NotInheritable Class ColorRadioButton
    Inherits RadioButton

    Private components As IContainer

    '''<summary>
    '''Liberare le risorse in uso.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base RadioButton is disposed even if disposing the
        ' container throws.
        Try
            If disposing AndAlso (Not components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '''<summary>
    '''Richiesto per la finestra di progettazione. Non modificarlo
    '''nell'editor del codice.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
    End Sub

    Private myCheckedColor As Color = Color.Empty
    Public Property CheckedColor() As Color
        Get
            Return Me.myCheckedColor
        End Get
        Set(ByVal value As Color)
            ' Transparent and White are both stored as Color.Empty, which OnPaint treats as "draw
            ' no custom circle", so either leaves the stock glyph visible.
            If value = Color.Transparent OrElse value = Color.White Then
                Me.myCheckedColor = Color.Empty
                Return
            End If
            Me.myCheckedColor = value
        End Set
    End Property

    Private myUncheckedColor As Color = Color.Empty
    Public Property UncheckedColor() As Color
        Get
            Return myUncheckedColor
        End Get
        Set(ByVal value As Color)
            ' Same mapping as CheckedColor: Transparent or White becomes Empty and turns off the
            ' unchecked overlay.
            If value = Color.Transparent OrElse value = Color.White Then
                myUncheckedColor = Color.Empty
            Else
                myUncheckedColor = value
            End If
        End Set
    End Property

    Private rectangleInner As Rectangle
    Private rectangleOuter As Rectangle
    Private radialGradientBrush As PathGradientBrush
    Private outerBorderPen As Pen

    ''' <summary>
    ''' Places the 12-pixel circle over the radio glyph at the left, vertically centred, with a
    ''' white highlight inside it.
    ''' </summary>
    Private Sub SetCircle()
        ' Example: with Height 23 the top is (23 - 12) \ 2 = 5, giving an outer circle at (0, 5,
        ' 12, 12); inflating by -3 gives the inner circle (3, 8, 6, 6).
        rectangleOuter = New Rectangle(0, (Height - 12) \ 2, 12, 12)
        rectangleInner = Rectangle.Inflate(rectangleOuter, -3, -3)
        Dim path As New GraphicsPath()
        path.AddEllipse(rectangleInner)
        ' The brush fades from white at the centre of the inner ellipse to transparent at its
        ' edge.
        radialGradientBrush = New PathGradientBrush(path) With {.CenterColor = Color.White, .SurroundColors = New Color() {Color.Transparent}}
        outerBorderPen = New Pen(Color.DimGray)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base paints the normal glyph and text first, so the circle drawn afterwards covers
        ' the glyph.
        MyBase.OnPaint(e)
        ' This is rebuilt on every paint so the circle follows the control's current Height.
        SetCircle()
        Dim canvas As Graphics = e.Graphics
        canvas.SmoothingMode = SmoothingMode.AntiAlias
        If Checked Then
            If Me.CheckedColor <> Color.Empty Then
                Using fill As New SolidBrush(CheckedColor)
                    canvas.FillEllipse(fill, rectangleOuter)
                End Using
                ' The highlight and border are drawn after the fill so they sit on top of it.
                canvas.FillEllipse(radialGradientBrush, rectangleInner)
                canvas.DrawEllipse(outerBorderPen, rectangleOuter)
            End If
        Else
            If Me.UncheckedColor <> Color.Empty Then
                Using fill As New SolidBrush(Me.UncheckedColor)
                    canvas.FillEllipse(fill, rectangleOuter)
                End Using
                canvas.FillEllipse(radialGradientBrush, rectangleInner)
                canvas.DrawEllipse(outerBorderPen, rectangleOuter)
            End If

        End If

    End Sub

End Class
