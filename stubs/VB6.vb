' Stand-in for Microsoft.VisualBasic.Compatibility.VB6, the VB6 compatibility library, which is not
' on this host: only the members the program calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A string of a fixed number of characters: a shorter value is padded with spaces, a longer
    ''' one is cut.
    ''' </summary>
    Public Class FixedLengthString
        Private ReadOnly m_Length As Integer
        Private m_Value As String

        Public Sub New(ByVal MaxChars As Integer)
            m_Length = MaxChars
            Value = ""
        End Sub

        Public Property Value() As String
            Get
                Return m_Value
            End Get
            Set(ByVal Value As String)
                m_Value = Strings.Left(Value & Space(m_Length), m_Length)
            End Set
        End Property
    End Class

    Public Module Support
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Return Strings.Format(Expression, Style)
        End Function

        ''' <summary>
        ''' The folder the program was started from.
        ''' </summary>
        Public Function GetPath() As String
            Return System.Windows.Forms.Application.StartupPath
        End Function
    End Module
End Namespace
