Option Strict Off
Option Explicit On
''' <summary>
''' The key dialog that Main shows when no matching key is stored.
''' </summary>
Friend Class frmDialogs
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmDialogs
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

	Public Shared Property DefInstance() As frmDialogs
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmDialogs()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmDialogs)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	''' <summary>
	''' A key equal to PasswordKey is taken as Main takes a stored match, and stored for the next
	''' start; any other key stores nothing. The dialog closes either way.
	''' </summary>
	Private Sub cmdCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCommand.Click
		If txtKey.Text = PasswordKey Then
			INpwdkey = PasswordKey
			Run_SW = 0
			WriteIni("Passwd", "Prompt", txtKey.Text, Compatibility.VB6.GetPath & "\" & INIfile)
		End If
		Me.Close()
	End Sub
End Class
