' Animates a fixed 1200 by 720 scene of sky, moving sea waves, a sailfish built from vector paths,
' and a splash of white particles. A 33 ms timer advances particle physics and invalidates the
' form, and each paint letterboxes the canvas into the window and draws back to front. The
' particle list is shared: DrawSailfish adds 22 particles on every paint, while the timer moves,
' damps and removes them, so the splash size depends on how often the form repaints. Wave motion
' is derived from the system tick count rather than stored state.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class Form3

    ' --- Constants for canvas size ---
    Private Const CW As Integer = 1200   ' Canvas Width
    Private Const CH As Integer = 720    ' Canvas Height

    ' --- Timer for animation ---
    Private ReadOnly animTimer As New Timer With {.Interval = 33} ' ~30 FPS
    ''' <summary>
    ''' One generator for the form's lifetime, used for every splash particle's random spread.
    ''' </summary>
    Private ReadOnly rnd As New Random()

    ' --- Animation particles (e.g. splash) ---
    Private Structure Particle
        Public X, Y As Single
        Public VX, VY As Single
        Public Size As Single
        Public Life As Integer
        Public Color As Color
    End Structure
    Private ReadOnly particles As New List(Of Particle)()

    Public Sub New()
        Text = "Sailfish - More Realistic Procedural Render"
        ClientSize = New Size(Form3.CW, Form3.CH)
        ' Double buffering keeps the full-scene repaint, about 30 times a second, from flickering.
        DoubleBuffered = True
        BackColor = Color.Black
        AutoScaleMode = AutoScaleMode.Dpi

        ' The tick handler drives every repaint during animation; stopping the timer freezes both
        ' the waves and the particles.
        AddHandler animTimer.Tick, AddressOf OnAnimTick
        animTimer.Start()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.CompositingQuality = CompositingQuality.HighQuality
        g.PixelOffsetMode = PixelOffsetMode.HighQuality

        ' Letterbox: Maintain aspect ratio in resized window
        Dim target = GetLetterboxRect(ClientRectangle, New Size(Form3.CW, Form3.CH))
        ' The matrix maps canvas units to window pixels. Translate then Scale, in the default
        ' prepend order, scales first, so canvas point (x, y) lands at (Left + x·s, Top + y·s).
        Dim m As New Matrix
        m.Translate(target.Left, target.Top)
        m.Scale(target.Width / CW, target.Height / CH)
        g.Transform = m
        m.Dispose()

        ' Call order is the layering, since later calls paint over earlier ones; particles come
        ' last so that drops emitted in DrawSailfish show in the same frame.
        DrawSky(g)
        DrawSea(g)
        DrawSailfish(g)
        DrawParticles(g)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' Redraws at once for the new letterbox instead of waiting for the next timer tick.
        Invalidate()
    End Sub

#Region "Background"

    ''' <summary>
    ''' The sky fills canvas rows 0 to 432, the same horizon that DrawSea and the splash use, and
    ''' the three translucent ellipses are the clouds.
    ''' </summary>
    Private Sub DrawSky(ByVal g As Graphics)
        ' Light blue sky gradient
        Using skyBrush As New LinearGradientBrush(New Rectangle(0, 0, CW, 432),
            Color.FromArgb(210, 235, 255), Color.FromArgb(145, 200, 255),
            LinearGradientMode.Vertical)
            g.FillRectangle(skyBrush, 0, 0, CW, 432)
        End Using
        ' Soft white clouds
        Dim sunColor As Color = Color.FromArgb(200, 255, 255, 255)
        Using sunBrush As New SolidBrush(sunColor)
            g.FillEllipse(sunBrush, 150, 90, 180, 110)
            g.FillEllipse(sunBrush, 980, 95, 160, 100)
            g.FillEllipse(sunBrush, 1020, 65, 120, 80)
        End Using
    End Sub

    Private Sub DrawSea(ByVal g As Graphics)
        ' This horizon row is shared with DrawSky; the sea fills the remaining 288 rows down to
        ' 720.
        Dim skyHeight As Integer = 432
        Using seaBrush As New LinearGradientBrush(New Rectangle(0, skyHeight, CW, CH - skyHeight),
            Color.FromArgb(30, 80, 140), Color.FromArgb(45, 120, 190),
            LinearGradientMode.Vertical)
            g.FillRectangle(seaBrush, 0, skyHeight, CW, CH - skyHeight)
        End Using

        ' Animated waves
        Using wavePen As New Pen(Color.FromArgb(170, 240, 255), 2)
            ' Three waves at 24, 48 and 72 px below the horizon, each lower one with a smaller
            ' amplitude and a shorter period.
            DrawSineWave(g, 0, CW, skyHeight + 24, 6, 140, wavePen)
            DrawSineWave(g, 0, CW, skyHeight + 48, 5, 115, wavePen)
            DrawSineWave(g, 0, CW, skyHeight + 72, 4, 100, wavePen)
        End Using
    End Sub

    ''' <summary>
    ''' Samples y + amplitude·sin(2π·x/period + offset) every 8 px across x0..x1 and joins the
    ''' points; a span of 0 to 1200 gives 151 points.
    ''' </summary>
    Private Shared Sub DrawSineWave(ByVal g As Graphics, ByVal x0 As Single, ByVal x1 As Single, ByVal y As Single, ByVal amplitude As Single, ByVal period As Single, ByVal pen As Pen)
        Const [step] As Single = 8.0F
        Dim pts As New List(Of PointF)
        ' The offset grows with the system tick count at about 0.71 radians per second, so all
        ' waves drift at the same rate without stored animation state.
        Dim offset As Single = Environment.TickCount / 1400.0F
        For x As Single = x0 To x1 Step [step]
            Dim phase = (x / period) * 2 * Math.PI + offset
            Dim yy = y + amplitude * CSng(Math.Sin(phase))
            pts.Add(New PointF(x, yy))
        Next
        ' DrawLines needs at least two points, which a span shorter than one step would not
        ' provide.
        If pts.Count >= 2 Then g.DrawLines(pen, pts.ToArray())
    End Sub

#End Region

#Region "Sailfish render（translate + rotate + scale）"

    ''' <summary>
    ''' Builds the fish in local coordinates around the body center, then places it on the canvas
    ''' with translate, rotate and scale stacked on the letterbox transform already set in OnPaint.
    ''' </summary>
    Private Sub DrawSailfish(ByVal g As Graphics)
        ' Sailfish center
        Dim c As New PointF(700, 430)
        ' All shapes use sailfish-local coordinate system, origin at sailfish-body center
        Dim angle As Single = -18 ' Rotate: negative = up
        Dim scale As Single = 1.0F

        ' Saving the state lets Restore below drop only the fish transforms while keeping the
        ' letterbox matrix for the splash.
        Dim gs = g.Save()
        g.TranslateTransform(c.X, c.Y)
        ' The angle is in degrees. Because y points down, a negative angle turns counterclockwise
        ' on screen and raises the beak end at positive x.
        g.RotateTransform(angle)
        g.ScaleTransform(scale, scale)

        ' Sailfish body (3 Bezier curves, gradient: dark blue to light blue)
        Dim pathBody As New GraphicsPath()
        ' 先畫上緣
        pathBody.AddBezier(New PointF(-360, 40), New PointF(-120, -10), New PointF(220, -10), New PointF(420, 35))
        ' 再拉到下緣
        pathBody.AddBezier(New PointF(420, 35), New PointF(355, 130), New PointF(120, 180), New PointF(-250, 150))
        ' 最後終點回到起點
        pathBody.AddBezier(New PointF(-250, 150), New PointF(-310, 130), New PointF(-370, 90), New PointF(-360, 40))
        pathBody.CloseFigure()
        ' The brush rectangle spans the body's extent, and the blend reaches the halfway colour at
        ' 45 percent of its height instead of 50, moving the dark-to-light transition upward.
        Using gbody As New LinearGradientBrush(New RectangleF(-380, -40, 830, 220), Color.FromArgb(25, 45, 95), Color.FromArgb(175, 210, 240), LinearGradientMode.Vertical)
            Dim blend = New Blend() With {
                .Factors = {0.0F, 0.5F, 1.0F},
                .Positions = {0.0F, 0.45F, 1.0F}
            }
            gbody.Blend = blend
            g.FillPath(gbody, pathBody)
        End Using
        ' Draw outline for better visibility
        Using penBody As New Pen(Color.FromArgb(20, 30, 60), 2.2F)
            g.DrawPath(penBody, pathBody)
        End Using
        pathBody.Dispose()

        ' Dorsal fin (sail)
        Dim finStart As New PointF(-100, -5)
        Dim finTip As New PointF(240, 0)
        Dim pathFin As New GraphicsPath()
        pathFin.StartFigure()
        ' This is the base line from start to tip. Each later AddLine is joined to the previous
        ' end point, so the figure walks back from the tip through every sample's base and top
        ' point.
        pathFin.AddLine(finStart, finTip)
        Dim segs As Integer = 26
        Dim altitude As Single = 260 ' Fin height
        Dim dx As Single = (finTip.X - finStart.X)
        For i As Integer = segs To 0 Step -1
            Dim t As Single = CSng(i) / segs
            Dim baseX = finStart.X + dx * t
            Dim baseY = finStart.Y + (finTip.Y - finStart.Y) * t
            ' sin(tπ) is 0 at both ends and peaks mid-fin; at t = 0.5 the base is (70, -2.5) and
            ' the top is 260 higher, at y -262.5.
            Dim y = altitude * CSng(Math.Sin(t * Math.PI)) ' Sine profile
            Dim topPt As New PointF(baseX, baseY - y)
            pathFin.AddLine(New PointF(baseX, baseY), topPt)
        Next
        pathFin.CloseFigure()
        Using gfin As New LinearGradientBrush(New RectangleF(-120, -280, 380, 300),
            Color.FromArgb(16, 33, 86), Color.FromArgb(40, 85, 170),
            LinearGradientMode.Vertical)
            g.FillPath(gfin, pathFin)
        End Using
        Using penFin As New Pen(Color.FromArgb(14, 24, 60), 2.0F)
            g.DrawPath(penFin, pathFin)
        End Using
        pathFin.Dispose()
        ' Draw vertical bone-like lines for detail
        Using fineck As New Pen(Color.FromArgb(22, 42, 96), 1.6F)
            ' Uses the same 27 samples as the outline, redrawn forward as separate vertical
            ' strokes.
            For i = 0 To segs
                Dim t As Single = CSng(i) / segs
                Dim baseX = finStart.X + dx * t
                Dim baseY = finStart.Y + (finTip.Y - finStart.Y) * t
                Dim y = altitude * CSng(Math.Sin(t * Math.PI))
                g.DrawLine(fineck, New PointF(baseX, baseY), New PointF(baseX, baseY - y))
            Next
        End Using

        ' Beak (long thin line)
        Using penBeak As New Pen(Color.FromArgb(20, 30, 60), 3.2F)
            ' Starts at the body's nose point (420, 35), where the upper and lower body curves
            ' meet.
            g.DrawLine(penBeak, New PointF(420, 35), New PointF(620, -35))
        End Using

        ' Mouth bottom（with outline）
        Using penMouth2 As New Pen(Color.FromArgb(20, 30, 60), 2.2F)
            g.DrawLine(penMouth2, New PointF(410, 65), New PointF(595, 10))
        End Using

        ' Eye
        Using eyeBg As New SolidBrush(Color.White)
            g.FillEllipse(eyeBg, New RectangleF(330, 30, 20, 20))
        End Using
        Using penEye As New Pen(Color.FromArgb(20, 30, 60), 2.2F)
            g.DrawEllipse(penEye, New RectangleF(330, 30, 20, 20))
        End Using
        Using eyeBall As New SolidBrush(Color.FromArgb(30, 30, 30))
            g.FillEllipse(eyeBall, New RectangleF(336, 36, 8, 8))
        End Using

        ' Bottom fin (two bands)
        Using penBottomFin As New Pen(Color.FromArgb(20, 30, 60), 2.0F)
            ' Upper
            g.DrawBezier(penBottomFin, New PointF(40, 120), New PointF(130, 170), New PointF(160, 190), New PointF(200, 210))
            ' Lower
            g.DrawBezier(penBottomFin, New PointF(10, 110), New PointF(90, 160), New PointF(120, 180), New PointF(160, 200))
        End Using

        ' Caudal keel (keel in tail)
        Using penCaudalKeel As New Pen(Color.FromArgb(20, 30, 60), 2.4F)
            ' Both tail strokes start at the body's rear point (-360, 40), which is the shared
            ' start and end of the body outline.
            g.DrawLine(penCaudalKeel, New PointF(-360, 40), New PointF(-430, -10))
            g.DrawLine(penCaudalKeel, New PointF(-360, 40), New PointF(-435, 95))
        End Using

        ' Belly highlight
        Using shadePath As New GraphicsPath()
            shadePath.AddBezier(New PointF(-160, 110), New PointF(40, 72), New PointF(260, 72), New PointF(380, 96))
            shadePath.AddBezier(New PointF(380, 96), New PointF(290, 124), New PointF(90, 145), New PointF(-160, 130))
            ' The center colour fades to fully transparent at the outline, and FocusScales keeps
            ' the solid center colour over a core 70 percent as wide and 60 percent as tall as the
            ' shape.
            Using gshade As New PathGradientBrush(shadePath)
                With gshade
                    .CenterColor = Color.FromArgb(210, 235, 255)
                    .SurroundColors = {Color.FromArgb(0, 0, 0, 0)}
                    .FocusScales = New PointF(0.7F, 0.6F)
                End With
                g.FillPath(gshade, shadePath)
            End Using
        End Using

        ' Stripes
        Using penStripe As New SolidBrush(Color.FromArgb(60, 180, 220))
            ' Seven bars stepping 60 right and 2 up, so x runs from -60 to 300 and y from 110 to
            ' 98.
            For i = 0 To 6
                Dim x As Integer = -60 + i * 60
                Dim y As Integer = 110 - i * 2
                g.FillRectangle(penStripe, x, y, 52, 8)
            Next
        End Using

        ' Back to client space for Splash
        g.Restore(gs)

        ' Draw splash with particle-based
        Dim splashX = c.X + 40, splashY = 432.0F
        ' The splash point is in canvas coordinates, 40 right of the fish center on the horizon
        ' row, and is not rotated with the fish.
        EmitSplash(splashX, splashY, 22)
    End Sub

#End Region

#Region "Dynamic splash（particle emitter）"

    ''' <summary>
    ''' Runs about every 33 ms: moves and ages each particle, drops the dead ones and requests a
    ''' repaint.
    ''' </summary>
    Private Sub OnAnimTick(ByVal sender As Object, ByVal e As EventArgs)
        Const gravity As Single = 0.7F
        ' Walks backwards so that RemoveAt cannot shift an unvisited particle into the current
        ' index.
        For i = particles.Count - 1 To 0 Step -1
            Dim p = particles(i)
            ' Gravity adds 0.7 to the downward speed each tick, and velocity is updated before
            ' position.
            p.VY += gravity
            p.X += p.VX
            p.Y += p.VY
            p.Life -= 1

            ' Limit splash to water line
            Dim waterLineY = 432.00003F
            ' Below this row the particle keeps 55 percent of VY and 75 percent of VX per tick,
            ' damping it for as long as it stays under.
            If p.Y > waterLineY Then
                p.VY *= 0.55F
                p.VX *= 0.75F
            End If

            If p.Life <= 0 Then
                particles.RemoveAt(i)
            Else
                ' Particle is a structure, so the changed copy must be stored back or the update
                ' is lost.
                particles(i) = p
            End If
        Next
        Invalidate()
    End Sub

    Private Sub EmitSplash(ByVal x As Single, ByVal y As Single, ByVal count As Integer)
        For i = 1 To count
            ' The angle is drawn from -0.95 to -0.25 radians and the speed from 7 to 17. For
            ' example, angle -0.5 and speed 10 give VX about 8.78 and VY about 4.79; both are
            ' positive because VY negates a negative sine.
            Dim angle As Single = CType(-0.95 + rnd.NextDouble() * 0.7, Single)
            Dim vel As Single = CType(7 + rnd.NextDouble() * 10, Single)
            ' The start point is jittered by ±30 horizontally and ±8 vertically, and life runs
            ' from 30 to 47 ticks.
            Dim p As New Particle With {
                .X = x + CType(rnd.NextDouble() * 60 - 30, Single),
                .Y = y + CType(rnd.NextDouble() * 16 - 8, Single),
                .VX = vel * CType(Math.Cos(angle), Single),
                .VY = -vel * CType(Math.Sin(angle), Single),
                .Size = CType(1.8 + rnd.NextDouble() * 2.5, Single),
                .Life = 30 + rnd.Next(18),
                .Color = Color.FromArgb(255, 255, 255)
            }
            particles.Add(p)
        Next
    End Sub

    Private Sub DrawParticles(ByVal g As Graphics)
        Using b As New SolidBrush(Color.White)
            For Each p In particles
                ' Alpha fades linearly with remaining life against 48 ticks, one more than the
                ' longest life: Life 47 gives 249 and Life 24 gives 128. The clamp keeps the value
                ' within 0 to 255.
                Dim alpha = CInt(255 * (p.Life / 48.0F))
                Dim a = Math.Max(0, Math.Min(255, alpha))
                ' One brush is reused with only its colour changed; FromArgb keeps the particle's
                ' RGB and replaces its alpha.
                b.Color = Color.FromArgb(a, p.Color)
                g.FillEllipse(b, p.X, p.Y, p.Size, p.Size)
            Next
        End Using
    End Sub

#End Region

#Region "工具"

    ''' <summary>
    ''' Returns the largest rectangle with the image's aspect ratio that fits inside the container,
    ''' centered. For example, a 600 by 500 container and a 1200 by 720 image give scale min(0.5,
    ''' 0.694) = 0.5, a size of 600 by 360 and an offset of (0, 70).
    ''' </summary>
    Private Shared Function GetLetterboxRect(ByVal container As Rectangle, ByVal imgSize As Size) As RectangleF
        Dim scaleX = container.Width / CSng(imgSize.Width)
        Dim scaleY = container.Height / CSng(imgSize.Height)
        Dim s = Math.Min(scaleX, scaleY)
        Dim w = imgSize.Width * s
        Dim h = imgSize.Height * s
        Dim x = container.Left + (container.Width - w) / 2
        Dim y = container.Top + (container.Height - h) / 2
        Return New RectangleF(x, y, w, h)
    End Function

#End Region

End Class
