''' <summary>
''' Copies the image of BackImage into the control's background on every paint.
''' </summary>
Public Class HeaderControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub HeaderControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Me.BackgroundImage = BackImage.Image
    End Sub
End Class
