' Stand-in for the user32 calls that start a caption drag of a window (ReleaseCapture, then
' SendMessage with WM_NCLBUTTONDOWN and HTCAPTION), which need Windows.
Public Module User32

    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2
    Private Dragging As Boolean

    Public Function ReleaseCapture() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' WM_NCLBUTTONDOWN with HTCAPTION moves the window of hWnd with the mouse for as long as the
    ''' left button stays down, as a drag by the title bar does. Returns 0.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim window As Control = Control.FromHandle(New IntPtr(hWnd))
        If wMsg <> WM_NCLBUTTONDOWN OrElse wParam <> HTCAPTION OrElse window Is Nothing OrElse Dragging Then Return 0
        Dragging = True
        Dim mouseStart As Point = Control.MousePosition
        Dim windowStart As Point = window.Location
        Do While Control.MouseButtons = MouseButtons.Left
            Dim mouseNow As Point = Control.MousePosition
            window.Location = New Point(windowStart.X + mouseNow.X - mouseStart.X, windowStart.Y + mouseNow.Y - mouseStart.Y)
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Dragging = False
        Return 0
    End Function
End Module
