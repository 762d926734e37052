''' <summary>
''' Paints a progress bar entirely by itself, either as one continuous fill or as a row of 6-pixel
''' blocks with 2-pixel gaps, using solid ForeColor or a vertical gradient derived from it. Setting
''' Value checks it against Minimum and Maximum, raises ValueChanged, and invalidates only the strip
''' between the old and new fill edges. The edge arithmetic there repeats OnPaint's layout, so a
''' change to one must be made in the other to keep repaints covering what is drawn. The other
''' appearance properties and resizing invalidate the whole control. OnPaint renders background,
''' fill and border into an off-screen bitmap and copies it in one draw, and the empty
''' OnPaintBackground leaves all painting to it.
''' </summary>
Public Class ProgressBarEx

    ''' <summary>
    ''' Changed only through the Value setter; setting Minimum or Maximum later does not re-check it
    ''' against the new range.
    ''' </summary>
    Private _Value As Integer = 0

    Property Value() As Integer
        Get
            Return _Value
        End Get
        Set(ByVal value As Integer)
            ' The old value is kept so the previous fill edge can be recomputed for the partial
            ' repaint below.
            Dim prevValue As Integer = _Value

            ' Setting the same value returns before any check, so no event is raised and nothing
            ' is repainted.
            If (value = _Value) Then Return

            ' The range is inclusive at both ends, so Minimum and Maximum themselves are accepted.
            If (value < Me.Minimum) Then
                Throw New ArgumentOutOfRangeException("Value", _
                    [String].Format("'{0}' の値は 'Value' に対して有効ではありません。'Value' は 'minimum' と 'maximum' の間でなければなりません", _
                    value))
            End If
            If (Me.Maximum < value) Then
                Throw New ArgumentOutOfRangeException("Value", _
                [String].Format("'{0}' の値は 'Value' に対して有効ではありません。'Value' は 'minimum' と 'maximum' の間でなければなりません", _
                    value))
            End If

            _Value = value

            ' Both rectangles start at X = 0, so after the Select their Width fields hold the
            ' right edge of the new and old fill in client coordinates.
            Dim invalCurr As Rectangle = Me.ClientRectangle
            Dim invalPrev As Rectangle = Me.ClientRectangle

            Dim invalExtra As New Rectangle
            ' Stock pens are one pixel wide, which gives the one-pixel inset used for the border
            ' here and in OnPaint.
            Dim offSet As Integer = CInt(Pens.White.Width)
            Select Case _Style
                Case ProgressBarStyleEx.Smooth
                    Dim Rect As Rectangle = New Rectangle(offSet + Me.Padding.Left, _
                                                          offSet + Me.Padding.Top, _
                                             Width - 2 * offSet - (Me.Padding.Left + Me.Padding.Right), _
                                             Height - 2 * offSet - (Me.Padding.Top + Me.Padding.Bottom))
                    Dim Percent As Decimal
                    ' An empty range would divide by zero, so it is treated as no fill, matching
                    ' OnPaint, which draws no fill then.
                    If (Maximum - Minimum) = 0 Then
                        Percent = 0
                    Else
                        Percent = (_Value - _Minimum) / _
                            (_Maximum - _Minimum)
                    End If
                    ' With the designer's 152x25 size and Padding 1, Rect.Width is 152-2-2 = 148,
                    ' so Value 50 of 100 gives 74, and the extent ends at Rect.X + 74 = 76.
                    invalCurr.Width = Rect.X + Convert.ToInt32(Rect.Width * Percent)
                    If (Maximum - Minimum) = 0 Then
                        Percent = 0
                    Else
                        Percent = (prevValue - _Minimum) / _
                            (_Maximum - _Minimum)
                    End If
                    invalPrev.Width = Rect.X + Convert.ToInt32(Rect.Width * Percent)

                Case ProgressBarStyleEx.Block
                    Dim wSpace As Integer = 2
                    Dim viewSpace As Integer

                    ' Blocks are 6 pixels wide and span the inner height between the padding and
                    ' the border inset.
                    Dim rectWH As New Size(6, Me.Height - (Me.Padding.Top + Me.Padding.Bottom) - offSet * 2)
                    ' The start sits one block plus one gap left of the inner area, so the first
                    ' loop step lands on the first real slot. With offset 1 and Padding.Left 1 it
                    ' starts at X = -6 and steps to X = 2.
                    Dim rectStart As New Point(offSet + Me.Padding.Left - (rectWH.Width + wSpace), offSet + Me.Padding.Top)

                    Dim Percent As Decimal
                    If (Maximum - Minimum) = 0 Then
                        Percent = 0
                    Else
                        Percent = (_Value - _Minimum) / _
                            (_Maximum - _Minimum)
                    End If
                    viewSpace = Convert.ToInt32((Me.Width - (Me.Padding.Left + Me.Padding.Right) - offSet * 2) * Percent)
                    Dim Rect As New Rectangle(rectStart, rectWH)
                    ' Blocks advance until one reaches viewSpace, so the last block may pass it.
                    ' Right edges run 8, 16 and so on, and for viewSpace 74 the loop stops at X =
                    ' 74 with right edge 80, the tenth block. A viewSpace of 0 leaves the edge at
                    ' 0.
                    While Rect.X + Rect.Width < viewSpace
                        Rect.X += Rect.Width + wSpace
                    End While
                    invalCurr.Width = Rect.X + Rect.Width

                    If (Maximum - Minimum) = 0 Then
                        Percent = 0
                    Else
                        Percent = (prevValue - _Minimum) / _
                            (_Maximum - _Minimum)
                    End If
                    ' The old edge uses the same stepping, so both edges land on block boundaries.
                    viewSpace = Convert.ToInt32((Me.Width - (Me.Padding.Left + Me.Padding.Right) - offSet * 2) * Percent)
                    Rect = New Rectangle(rectStart, rectWH)
                    While Rect.X + Rect.Width < viewSpace
                        Rect.X += Rect.Width + wSpace
                    End While
                    invalPrev.Width = Rect.X + Rect.Width

            End Select

            ' The dirty strip runs from the smaller edge to the larger one, plus 2 spare pixels:
            ' growing from 80 to 88 invalidates X 80 through 89. Y and Height leave out the top
            ' and bottom border rows.
            If (invalPrev.Width < invalCurr.Width) Then
                invalExtra.X = invalPrev.Size.Width
                invalExtra.Width = invalCurr.Width - invalPrev.Width + 2
            Else
                invalExtra.X = invalCurr.Size.Width
                invalExtra.Width = invalPrev.Width - invalCurr.Width + 2
            End If
            invalExtra.Y = offSet
            invalExtra.Height = Me.Height - 2 * offSet

            ' The new value is stored before the event is raised, and Invalidate only queues the
            ' repaint, so handlers read the new Value before it is shown.
            OnValueChanged(Me, New EventArgs)
            Invalidate(invalExtra)
        End Set
    End Property


    Public Event ValueChanged(ByVal sender As Object, e As System.EventArgs)

    Protected Sub OnValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ValueChanged(sender, e)
    End Sub
#Region "新しいプロパティ"
    Private _Maximum As Integer = 100
    ''' <summary>
    ''' Neither bound is checked against the other or against Value. When Minimum is not below
    ''' Maximum, OnPaint draws no fill.
    ''' </summary>
    Public Property Maximum() As Integer
        Get
            Return _Maximum
        End Get
        Set(ByVal value As Integer)
            _Maximum = value
            Me.Invalidate()
        End Set
    End Property

    Private _Minimum As Integer = 0
    Public Property Minimum() As Integer
        Get
            Return _Minimum
        End Get
        Set(ByVal value As Integer)
            _Minimum = value
            Me.Invalidate()
        End Set
    End Property


    Private _Style As ProgressBarStyleEx = ProgressBarStyleEx.Block
    Public Property Style() As ProgressBarStyleEx
        Get
            Return _Style
        End Get
        Set(ByVal value As ProgressBarStyleEx)
            If _Style <> value Then
                _Style = value
                Me.Invalidate()
            End If
        End Set
    End Property

    Private _BrushType As BrushType = BrushType.Gradient
    Public Property BrushType() As BrushType
        Get
            Return _BrushType
        End Get
        Set(ByVal bt As BrushType)
            If BrushType <> bt Then
                _BrushType = bt
                Me.Invalidate()
            End If
        End Set
    End Property

    Private _BorderColor As Color = Color.DarkGray
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal c As Color)
            _BorderColor = c
            Me.Invalidate()
        End Set
    End Property

#End Region


#Region "イベントの処理"
    ''' <summary>
    ''' Every layout size comes from Width, Height and Padding, so a resize needs a full repaint.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
        MyBase.OnResize(eventargs)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Declared Overloads with the inherited signature, so it hides the base property. A set
    ''' through this type repaints, while a set through a base-typed reference goes straight to the
    ''' inherited property.
    ''' </summary>
    Overloads Property Padding() As Padding
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal value As Padding)
            MyBase.Padding = value
            Me.Invalidate()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Per-row blend toward white for the gradient, where each channel becomes c + (255 - c) *
    ''' ratio. Indices 0-5 are the top six rows, 6 is every middle row, and 7-10 are the bottom four
    ''' rows. For a channel of 0, ratio 0.61 gives about 156.
    ''' </summary>
    Private GradientRatio() As Double = {0.61, 0.5, 0.39, 0.28, 0.17, 0.06, 0, 0.12, 0.24, 0.36, 0.48}

    ''' <summary>
    ''' Returns a new bitmap that the caller must dispose; OnPaint does so after drawing it.
    ''' </summary>
    Private Function GradientRectangle(ByVal c As Color, ByVal width As Integer, ByVal height As Integer) As Image
        Dim G, B, R As Integer
        Dim bmp As New Bitmap(width, height)
        With bmp
            ' The distance from each channel to 255, so the blend never exceeds 255.
            R = 255 - c.R
            G = 255 - c.G
            B = 255 - c.B
            Dim g1 As Graphics = Graphics.FromImage(bmp)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(0) + c.R, _
                                        G * GradientRatio(0) + c.G, _
                                        B * GradientRatio(0) + c.B)), _
                                        0, 0, .Width - 1, 0)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(1) + c.R, _
                                        G * GradientRatio(1) + c.G, _
                                        B * GradientRatio(1) + c.B)), _
                                        0, 1, .Width - 1, 1)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(2) + c.R, _
                                        G * GradientRatio(2) + c.G, _
                                        B * GradientRatio(2) + c.B)), _
                                        0, 2, .Width - 1, 2)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(3) + c.R, _
                                        G * GradientRatio(3) + c.G, _
                                        B * GradientRatio(3) + c.B)), _
                                        0, 3, .Width - 1, 3)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(4) + c.R, _
                                        G * GradientRatio(4) + c.G, _
                                        B * GradientRatio(4) + c.B)), _
                                        0, 4, .Width - 1, 4)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(5) + c.R, _
                                        G * GradientRatio(5) + c.G, _
                                        B * GradientRatio(5) + c.B)), _
                                        0, 5, .Width - 1, 5)
            ' Middle rows get ratio 0, the unchanged colour. Heights under 11 have no middle band,
            ' and below 10 the bottom rows, drawn afterwards, overwrite the top rows they overlap.
            For x As Integer = 6 To .Height - 5
                g1.DrawLine(New Pen(Color.FromArgb( _
                                            R * GradientRatio(6) + c.R, _
                                            G * GradientRatio(6) + c.G, _
                                            B * GradientRatio(6) + c.B)), _
                                            0, x, .Width - 1, x)
            Next
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(7) + c.R, _
                                        G * GradientRatio(7) + c.G, _
                                        B * GradientRatio(7) + c.B)), _
                                        0, .Height - 4, .Width - 1, .Height - 4)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(8) + c.R, _
                                        G * GradientRatio(8) + c.G, _
                                        B * GradientRatio(8) + c.B)), _
                                        0, .Height - 3, .Width - 1, .Height - 3)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(9) + c.R, _
                                        G * GradientRatio(9) + c.G, _
                                        B * GradientRatio(9) + c.B)), _
                                        0, .Height - 2, .Width - 1, .Height - 2)
            g1.DrawLine(New Pen(Color.FromArgb( _
                                        R * GradientRatio(10) + c.R, _
                                        G * GradientRatio(10) + c.G, _
                                        B * GradientRatio(10) + c.B)), _
                                        0, .Height - 1, .Width - 1, .Height - 1)
            g1.Dispose()
        End With
        Return bmp
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim foreBrush As System.Drawing.Brush = New SolidBrush(Me.ForeColor)
        Dim backGroundBrush As System.Drawing.Brush = New SolidBrush(Me.BackColor)

        Dim offSet As Integer = CInt(Pens.White.Width)
        ' Everything is drawn into this buffer first and reaches the control surface in a single
        ' DrawImage.
        Dim bmp As New Bitmap(Me.Width, Me.Height)
        Dim g1 As Graphics = Graphics.FromImage(bmp)

        g1.FillRectangle(backGroundBrush, Me.ClientRectangle)

        ' With an empty range, or with Value at Minimum, only the background and border are drawn.
        If (Me.Minimum < Me.Maximum AndAlso Me.Value <> Me.Minimum) Then
            Dim Percent As Decimal = (Me.Value - Me.Minimum) / (Me.Maximum - Me.Minimum)
            Dim Rect As Rectangle
            Dim img As Bitmap
            Select Case _Style
                Case ProgressBarStyleEx.Smooth

                    Rect = New Rectangle(offSet + Me.Padding.Left, _
                                         offSet + Me.Padding.Top, _
                                         Width - 2 * offSet - (Me.Padding.Left + Me.Padding.Right), _
                                         Height - 2 * offSet - (Me.Padding.Top + Me.Padding.Bottom))
                    ' Scales the inner width by the fraction. A zero result is skipped because a
                    ' Bitmap cannot be created with zero width.
                    Rect.Width = Convert.ToInt32(Rect.Width * Percent)
                    If (Rect.Width <= 0) Then Exit Select
                    Select Case _BrushType
                        Case BrushType.Solid
                            g1.FillRectangle(foreBrush, Rect)
                        Case BrushType.Gradient
                            ' The gradient is built at the filled size, so its bands follow the
                            ' bar's height.
                            img = GradientRectangle(Me.ForeColor, Rect.Width, Rect.Height)
                            g1.DrawImage(img, Rect.Left, Rect.Top)
                            img.Dispose()
                    End Select
                    Exit Select
                Case ProgressBarStyleEx.Block
                    Dim viewSpace As Integer = Convert.ToInt32((Me.Width - (Me.Padding.Left + Me.Padding.Right) - offSet * 2) * Percent)
                    If (0 < viewSpace) Then
                        Dim wSpace As Integer = 2

                        Dim rectWidth As Integer = 6
                        Dim rectHeight As Integer = Me.Height - (Me.Padding.Top + Me.Padding.Bottom) - offSet * 2

                        Dim rectSize As New System.Drawing.Size(rectWidth, rectHeight)
                        Dim rectStart As New Point(offSet + Me.Padding.Left - (rectWidth + wSpace), offSet + Me.Padding.Top)

                        Rect = New Rectangle(rectStart, rectSize)

                        ' One block-sized gradient image is made once and reused for every block.
                        ' It is built even for the solid brush and disposed after the loop.
                        img = GradientRectangle(Me.ForeColor, rectSize.Width, rectSize.Height)
                        ' Same stepping as the Value setter, but each block is drawn after its
                        ' step. The first block drawn therefore sits at the first real slot, and
                        ' the last is the block whose right edge the setter recorded.
                        While Rect.X + Rect.Width < viewSpace
                            Rect.X += Rect.Width + wSpace
                            Select Case _BrushType
                                Case BrushType.Solid
                                    g1.FillRectangle(foreBrush, Rect)
                                Case BrushType.Gradient
                                    g1.DrawImage(img, Rect)
                            End Select
                        End While
                        img.Dispose()

                    End If
                    Exit Select
            End Select
        End If
        Using borderPen As New Pen(BorderColor)
            ' DrawRectangle covers width plus one pixels, so subtracting the one-pixel offset
            ' keeps the border inside the client area. It is drawn last, over the fill.
            g1.DrawRectangle(borderPen, 0, 0, Me.ClientRectangle.Width - offSet, Me.ClientRectangle.Height - offSet)
        End Using

        g1.Dispose()
        foreBrush.Dispose()
        backGroundBrush.Dispose()

        'バッファリングされたビットマップイメージをフォームに描画
        ' The paint event's Graphics belongs to the caller, so only the buffer is disposed here.
        e.Graphics.DrawImage(bmp, 0, 0)
        bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Left empty so the default background erase does not run; OnPaint fills the whole client area
    ''' itself.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
    End Sub

End Class
