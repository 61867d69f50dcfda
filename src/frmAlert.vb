Option Strict Off
Option Explicit On
''' <summary>
''' The help box: how to use the main window, and one button that closes it.
''' </summary>
Friend Class frmAlert
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' DefInstance hands out this form. A form built with New takes this slot only while
	''' DefInstance is building it, or when the slot is empty and the form is the entry point's
	''' type.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmAlert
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
		InitializeComponent()
	End Sub

	Public Shared Property DefInstance() As frmAlert
		Get
			' Close disposes a form shown with Show, so the next read builds a fresh one.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmAlert()
				m_InitializingDefInstance = False
			End If
			' Assigning to the property name sets the Get's return value.
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmAlert)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Sub cmdCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCommand.Click
		Me.Close()
	End Sub
End Class
