''' <summary>
''' Borderless pop-up that slides up at the bottom right of the screen's working area, stays for a
''' while and slides back down. It is drawn from a background bitmap with a close bitmap, a title
''' and a text on top.
''' </summary>
Public Class TaskBarNotifier
    Inherits System.Windows.Forms.Form

    Public Enum TaskbarStates
        Hidden
        Appearing
        Visible
        Disappearing
    End Enum

    Public Event TextClick As EventHandler
    Public Event FormDoubleClick As EventHandler

    Public TitleRectangle As Rectangle
    Public TextRectangle As Rectangle
    Public NormalContentFont As Font = Control.DefaultFont
    Public HoverContentFont As Font = Control.DefaultFont
    Public CloseButtonClickEnabled As Boolean
    ''' <summary>
    ''' A click on the title raises TextClick as well; there is no separate title event.
    ''' </summary>
    Public TitleClickEnabled As Boolean
    Public TextClickEnabled As Boolean
    Public DrawTextFocusRect As Boolean
    Public KeepVisibleOnMouseOver As Boolean
    Public ReShowOnMouseOver As Boolean

    Private _state As TaskbarStates = TaskbarStates.Hidden
    Private _background As Bitmap
    Private _closeBitmap As Bitmap
    Private _closeLocation As Point
    Private _title As String = String.Empty
    Private _text As String = String.Empty
    Private _textHover As Boolean
    Private _timeToShow, _timeToStay, _timeToHide As Integer
    ''' <summary>
    ''' Environment.TickCount when the current phase began. Each tick derives the height from the
    ''' time elapsed, so late or skipped ticks do not stretch the slide.
    ''' </summary>
    Private _phaseStart As Integer
    Private WithEvents _timer As New System.Windows.Forms.Timer

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        TopMost = True
        StartPosition = FormStartPosition.Manual
        DoubleBuffered = True
        _timer.Interval = 10
    End Sub

    ''' <summary>
    ''' The pop-up is shown without taking the focus from the window the user is working in.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The bitmap's size becomes the pop-up's full size, and its pixels of transparentColor are
    ''' see-through. Mono on X11 applies only Opacity, not TransparencyKey (nor a window Region),
    ''' so there those pixels show as they are.
    ''' </summary>
    Public Sub SetBackgroundBitmap(ByVal image As Image, ByVal transparentColor As Color)
        _background = New Bitmap(image)
        TransparencyKey = transparentColor
        Size = _background.Size
    End Sub

    Public Sub SetCloseBitmap(ByVal image As Image, ByVal transparentColor As Color, ByVal location As Point)
        _closeBitmap = New Bitmap(image)
        _closeBitmap.MakeTransparent(transparentColor)
        _closeLocation = location
    End Sub

    ''' <summary>
    ''' Slides in over timeToShow ms, stays timeToStay ms and slides out over timeToHide ms. Called
    ''' again before it is hidden, it takes the new title and text: while sliding in or out it
    ''' slides in from the current height, and while fully shown the stay starts over.
    ''' </summary>
    Public Shadows Sub Show(ByVal title As String, ByVal text As String, ByVal timeToShow As Integer, ByVal timeToStay As Integer, ByVal timeToHide As Integer)
        _title = title
        _text = text
        _timeToShow = timeToShow
        _timeToStay = timeToStay
        _timeToHide = timeToHide
        If _state = TaskbarStates.Visible Then
            _phaseStart = Environment.TickCount
        Else
            If _state = TaskbarStates.Hidden Then
                _phaseStart = Environment.TickCount
                SetHeight(0)
                ' Mono's Form.Show focuses the form whatever ShowWithoutActivation says, unless the
                ' form cannot take the focus, as while it is disabled.
                Enabled = False
                MyBase.Show()
                Enabled = True
            Else
                ' The slide in starts from the current height, as if it had been sliding in so far.
                _phaseStart = Environment.TickCount - timeToShow * Height \ _background.Height
            End If
            _state = TaskbarStates.Appearing
        End If
        Invalidate()
        _timer.Start()
    End Sub

    ''' <summary>
    ''' The window keeps its top rows and grows upwards from the bottom of the working area, so it
    ''' looks as if it rises from behind the taskbar. X11 does not take a window 0 pixels high.
    ''' </summary>
    Private Sub SetHeight(ByVal h As Integer)
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        h = Math.Max(h, 1)
        SetBounds(area.Right - _background.Width, area.Bottom - h, _background.Width, h)
    End Sub

    Private Sub HideNotifier()
        _timer.Stop()
        _state = TaskbarStates.Hidden
        MyBase.Hide()
    End Sub

    ''' <summary>
    ''' The pointer is read from the screen rather than from MouseEnter and MouseLeave, because a
    ''' window that moves under a still pointer does not reliably get those events.
    ''' </summary>
    Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        Dim elapsed As Integer = Environment.TickCount - _phaseStart
        Dim full As Integer = _background.Height
        Dim mouseOver As Boolean = Bounds.Contains(MousePosition)
        Select Case _state
            Case TaskbarStates.Appearing
                If elapsed >= _timeToShow Then
                    ShowFully()
                Else
                    SetHeight(full * elapsed \ _timeToShow)
                End If
            Case TaskbarStates.Visible
                ' Restarting the stay while the pointer rests on the pop-up makes the full stay
                ' count from the moment it leaves.
                If mouseOver AndAlso KeepVisibleOnMouseOver Then
                    _phaseStart = Environment.TickCount
                ElseIf elapsed >= _timeToStay Then
                    _state = TaskbarStates.Disappearing
                    _phaseStart = Environment.TickCount
                End If
            Case TaskbarStates.Disappearing
                If mouseOver AndAlso ReShowOnMouseOver Then
                    ShowFully()
                ElseIf elapsed >= _timeToHide Then
                    HideNotifier()
                Else
                    SetHeight(full - full * elapsed \ _timeToHide)
                End If
        End Select
    End Sub

    Private Sub ShowFully()
        SetHeight(_background.Height)
        _state = TaskbarStates.Visible
        _phaseStart = Environment.TickCount
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        With e.Graphics
            .DrawImage(_background, 0, 0, _background.Width, _background.Height)
            .DrawImage(_closeBitmap, _closeLocation.X, _closeLocation.Y, _closeBitmap.Width, _closeBitmap.Height)
            Using brush As New SolidBrush(ForeColor), format As New StringFormat
                format.Alignment = StringAlignment.Center
                format.LineAlignment = StringAlignment.Center
                format.Trimming = StringTrimming.EllipsisWord
                .DrawString(_title, Font, brush, TitleRectangle, format)
                If _textHover Then
                    .DrawString(_text, HoverContentFont, brush, TextRectangle, format)
                Else
                    .DrawString(_text, NormalContentFont, brush, TextRectangle, format)
                End If
            End Using
        End With
        If _textHover AndAlso DrawTextFocusRect Then ControlPaint.DrawFocusRectangle(e.Graphics, TextRectangle)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        SetTextHover(TextRectangle.Contains(e.Location))
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        SetTextHover(False)
        MyBase.OnMouseLeave(e)
    End Sub

    Private Sub SetTextHover(ByVal hover As Boolean)
        If hover = _textHover Then Exit Sub
        _textHover = hover
        Invalidate()
    End Sub

    ''' <summary>
    ''' The close button is tested first, because it lies inside the title rectangle.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button <> MouseButtons.Left Then Exit Sub
        If CloseButtonClickEnabled AndAlso New Rectangle(_closeLocation, _closeBitmap.Size).Contains(e.Location) Then
            HideNotifier()
        ElseIf (TextClickEnabled AndAlso TextRectangle.Contains(e.Location)) OrElse (TitleClickEnabled AndAlso TitleRectangle.Contains(e.Location)) Then
            RaiseEvent TextClick(Me, EventArgs.Empty)
        End If
    End Sub

    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        RaiseEvent FormDoubleClick(Me, e)
    End Sub
End Class
