''' <summary>
''' Self-painted progress bar: BackColor is the track, ForeColor the bar. Value is kept within
''' Minimum..Maximum. Marquee style moves a quarter-width block every MarqueeAnimationSpeed ms.
''' </summary>
Public Class PBar
    Inherits Control

    Private _min As Integer = 0
    Private _max As Integer = 100
    Private _value As Integer = 0
    Private _step As Integer = 10
    Private _style As ProgressBarStyle = ProgressBarStyle.Blocks
    Private _speed As Integer = 100
    ''' <summary>
    ''' Left edge of the marquee block in pixels; it is negative while the block slides in from the
    ''' left.
    ''' </summary>
    Private marqueePos As Integer = 0
    ''' <summary>
    ''' Runs only while Style is Marquee; the Style setter alone enables or stops it.
    ''' </summary>
    Private WithEvents MarqueeTimer As New Timer

    Public Sub New()
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.Selectable, False)
        Me.DoubleBuffered = True
        Me.TabStop = False
    End Sub

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Minimum As Integer
        Get
            Return _min
        End Get
        Set(ByVal value As Integer)
            ' The other bounds follow so that Minimum <= Value <= Maximum holds: with Maximum 100
            ' and Value 40, setting Minimum to 150 makes both 150.
            _min = value
            If _max < _min Then _max = _min
            If _value < _min Then _value = _min
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(100)> _
    Public Property Maximum As Integer
        Get
            Return _max
        End Get
        Set(ByVal value As Integer)
            _max = value
            If _min > _max Then _min = _max
            If _value > _max Then _value = _max
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Value As Integer
        Get
            Return _value
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are clamped, not rejected, and the control repaints only when
            ' the stored value actually changes.
            If value < _min Then value = _min
            If value > _max Then value = _max
            If _value <> value Then
                _value = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(10)> _
    Public Property [Step] As Integer
        Get
            Return _step
        End Get
        Set(ByVal value As Integer)
            ' Not checked; a negative step makes PerformStep count down, still clamped by Value.
            _step = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(ProgressBarStyle), "Blocks")> _
    Public Property Style As ProgressBarStyle
        Get
            Return _style
        End Get
        Set(ByVal value As ProgressBarStyle)
            _style = value
            ' Restarts the block at the left and sets the interval before the timer is enabled.
            marqueePos = 0
            MarqueeTimer.Interval = Math.Max(1, _speed)
            MarqueeTimer.Enabled = (_style = ProgressBarStyle.Marquee)
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(100)> _
    Public Property MarqueeAnimationSpeed As Integer
        Get
            Return _speed
        End Get
        Set(ByVal value As Integer)
            _speed = value
            ' Zero or negative speeds become a 1 ms interval; this does not start the timer.
            MarqueeTimer.Interval = Math.Max(1, _speed)
        End Set
    End Property

    Public Sub PerformStep()
        ' Goes through the Value setter, so a step past Maximum stops at Maximum.
        Me.Value = _value + _step
    End Sub

    Private Sub MarqueeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarqueeTimer.Tick
        ' The block enters from the left edge and leaves at the right, then starts again.
        marqueePos += Math.Max(1, Me.Width \ 50)
        ' Resets to minus a quarter width so the block starts fully off the left: width 200 moves
        ' 4 px a tick and restarts at -50.
        If marqueePos > Me.Width Then marqueePos = -(Me.Width \ 4)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.Clear(Me.BackColor)
        Using br As New SolidBrush(Me.ForeColor)
            If _style = ProgressBarStyle.Marquee Then
                e.Graphics.FillRectangle(br, marqueePos, 0, Me.Width \ 4, Me.Height)
            ElseIf _max > _min Then
                ' CLng keeps Width times the span from overflowing Integer; width 300, range
                ' 0..200 and value 50 give 300*50\200 = 75 px. The guard above avoids dividing by
                ' zero when the bounds are equal.
                e.Graphics.FillRectangle(br, 0, 0, CInt(CLng(Me.Width) * (_value - _min) \ (_max - _min)), Me.Height)
            End If
        End Using
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then MarqueeTimer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
