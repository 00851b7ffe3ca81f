''' <summary>
''' Asks for the activation code before each check in Form1's licence sequence. OK hands the
''' typed code to the licence library.
''' </summary>
Public Class Form2
	Inherits System.Windows.Forms.Form

	Private Shared m_DefInstance As Form2

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' One instance, made anew when the last one was closed or disposed.
	''' </summary>
	Public Shared ReadOnly Property DefInstance() As Form2
		Get
			If m_DefInstance Is Nothing OrElse m_DefInstance.IsDisposed Then
				m_DefInstance = New Form2
			End If
			Return m_DefInstance
		End Get
	End Property

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim sd As Short = SetActivationCode(TextBox1.Text)
		Me.Close()
	End Sub

	Private Sub Form2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		m_DefInstance = Nothing
	End Sub

End Class
