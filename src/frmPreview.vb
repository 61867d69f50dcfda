' A form fitted around its picture box, using the same shared default-instance pattern as
' frmMensaje: DefInstance creates a form when none is stored or the stored one is disposed. Load
' and Paint both pin the picture to the top-left corner and size the form to it.
Option Strict Off
Option Explicit On
Friend Class frmPreview
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmPreview
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'この関数呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As frmPreview
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag tells the constructor that DefInstance is creating it, so the new form
                ' is stored as the default.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPreview()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPreview)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmPreview_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Picture1.Left = 0
        Picture1.Top = 0
        ' The form is the picture size plus fixed margins; a 300x200 picture gives a 306x224 form.
        Me.Width = Picture1.Width + 6
        Me.Height = Picture1.Height + 24
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Private Sub frmPreview_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Picture1.Left = 0
        Picture1.Top = 0
        ' Repeating the layout on every paint keeps the form fitted if the picture's size changes
        ' after loading.
        Me.Width = Picture1.Width + 6
        Me.Height = Picture1.Height + 24
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub
    Private Sub frmPreview_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Me.Close()
        Me.Dispose()
        frmPreview.DefInstance.Close()
        frmPreview.DefInstance.Dispose()
    End Sub
End Class
