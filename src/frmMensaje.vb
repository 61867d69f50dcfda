' A form that keeps one shared default instance, created on first access to DefInstance and
' recreated once the stored one is disposed; its cmdCommand button closes it.
Option Strict Off
Option Explicit On
Friend Class frmMensaje
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmMensaje
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()
		' A new form becomes the default only if none exists yet and either DefInstance is
		' creating it or this type is the program's entry point; any exception from that check is
		' ignored.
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

	Public Shared Property DefInstance() As frmMensaje
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMensaje()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmMensaje)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Sub cmdCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCommand.Click
		Me.Close()
	End Sub
End Class
