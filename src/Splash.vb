''' <summary>
''' Shown by Form1_Load when GetRuns() is not 13910. It closes itself after a moment or when
''' clicked.
''' </summary>
Public Class Splash
	Inherits System.Windows.Forms.Form

	Private Shared m_DefInstance As Splash

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' One instance, made anew when the last one was closed or disposed.
	''' </summary>
	Public Shared ReadOnly Property DefInstance() As Splash
		Get
			If m_DefInstance Is Nothing OrElse m_DefInstance.IsDisposed Then
				m_DefInstance = New Splash
			End If
			Return m_DefInstance
		End Get
	End Property

	Private Sub Splash_Close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick, Label1.Click
		Timer1.Enabled = False
		Me.Close()
	End Sub

	Private Sub Splash_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		m_DefInstance = Nothing
	End Sub

End Class
