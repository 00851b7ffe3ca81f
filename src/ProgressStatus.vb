''' <summary>
''' A status bar that shows progressBar inside the panel whose index setProgressBar names. The
''' panel is owner drawn, so each time it is drawn, as when the window or the panels change size,
''' the bar takes its bounds.
''' </summary>
Public Class ProgressStatus
	Inherits System.Windows.Forms.StatusBar

	Public progressBar As New ProgressBar
	Private progressPanel As Integer = -1

	Public Sub New()
		progressBar.Hide()
		Controls.Add(progressBar)
	End Sub

	Public Property setProgressBar() As Integer
		Get
			Return progressPanel
		End Get
		Set(ByVal Value As Integer)
			progressPanel = Value
			Panels(progressPanel).Style = StatusBarPanelStyle.OwnerDraw
		End Set
	End Property

	Private Sub ProgressStatus_DrawItem(ByVal sender As Object, ByVal sbdevent As StatusBarDrawItemEventArgs) Handles MyBase.DrawItem
		If sbdevent.Panel Is Panels(progressPanel) Then
			progressBar.Bounds = sbdevent.Bounds
			progressBar.Show()
		End If
	End Sub

End Class
