''' <summary>
''' The frame of the borderless main window: BackColor under a caption strip that shows Text as the
''' title, with a minimize and a maximize box at the top right when MinButton and MaxButton are set.
''' Pressing a box minimizes the parent form, or maximizes it to the screen's working area and
''' restores it; the frame and the form's region follow the new size.
''' </summary>
Public Class Theme
    Inherits System.Windows.Forms.UserControl

    Private Const CaptionHeight As Integer = 28
    Private Const BoxSize As Integer = 20

    Private m_MaxButton As Boolean
    Private m_MinButton As Boolean
    ''' <summary>
    ''' The form's bounds from before it was maximized; empty while it is not maximized.
    ''' </summary>
    Private m_RestoreBounds As Rectangle

    Public Property MaxButton() As Boolean
        Get
            Return m_MaxButton
        End Get
        Set(ByVal value As Boolean)
            m_MaxButton = value
            Me.Invalidate()
        End Set
    End Property

    Public Property MinButton() As Boolean
        Get
            Return m_MinButton
        End Get
        Set(ByVal value As Boolean)
            m_MinButton = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gives the form a rounded-rectangle region of its own size.
    ''' </summary>
    Public Sub SethWndRgn(ByVal frm As Form)
        Dim d As Integer = 24
        Dim outline As New Drawing2D.GraphicsPath()
        outline.AddArc(0, 0, d, d, 180, 90)
        outline.AddArc(frm.Width - d, 0, d, d, 270, 90)
        outline.AddArc(frm.Width - d, frm.Height - d, d, d, 0, 90)
        outline.AddArc(0, frm.Height - d, d, d, 90, 90)
        outline.CloseFigure()
        frm.Region = New Region(outline)
    End Sub

    ''' <summary>
    ''' The maximize box sits at the right end of the caption, the minimize box just left of it.
    ''' </summary>
    Private Function MaxBox() As Rectangle
        Return New Rectangle(Me.Width - BoxSize - 8, (CaptionHeight - BoxSize) \ 2, BoxSize, BoxSize)
    End Function

    Private Function MinBox() As Rectangle
        Dim box As Rectangle = MaxBox()
        If m_MaxButton Then box.Offset(-BoxSize - 2, 0)
        Return box
    End Function

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        Me.Invalidate()
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim caption As New Rectangle(0, 0, Me.Width, CaptionHeight)
        Dim captionBrush As Brush = New Drawing2D.LinearGradientBrush(caption, Color.MidnightBlue, Color.CornflowerBlue, Drawing2D.LinearGradientMode.Horizontal)
        e.Graphics.FillRectangle(captionBrush, caption)
        e.Graphics.DrawString(Me.Text, Me.Font, Brushes.White, 8, (CaptionHeight - Me.Font.Height) \ 2)
        If m_MinButton Then ControlPaint.DrawCaptionButton(e.Graphics, MinBox(), CaptionButton.Minimize, ButtonState.Normal)
        If m_MaxButton AndAlso m_RestoreBounds.IsEmpty Then
            ControlPaint.DrawCaptionButton(e.Graphics, MaxBox(), CaptionButton.Maximize, ButtonState.Normal)
        ElseIf m_MaxButton Then
            ControlPaint.DrawCaptionButton(e.Graphics, MaxBox(), CaptionButton.Restore, ButtonState.Normal)
        End If
        ControlPaint.DrawBorder3D(e.Graphics, Me.ClientRectangle, Border3DStyle.Raised)
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim parent As Form = Me.FindForm()
        If m_MinButton AndAlso MinBox().Contains(e.Location) Then
            parent.WindowState = FormWindowState.Minimized
        ElseIf m_MaxButton AndAlso MaxBox().Contains(e.Location) Then
            If m_RestoreBounds.IsEmpty Then
                m_RestoreBounds = parent.Bounds
                parent.Bounds = Screen.FromControl(parent).WorkingArea
            Else
                parent.Bounds = m_RestoreBounds
                m_RestoreBounds = Rectangle.Empty
            End If
            Me.Size = parent.ClientSize
            SethWndRgn(parent)
            Me.Invalidate()
        End If
        MyBase.OnMouseDown(e)
    End Sub
End Class
