''' <summary>
''' A form whose constructor only calls InitializeComponent and adds no logic.
''' </summary>
Public Class Form2
	
	Public Sub New()
		Me.InitializeComponent()
	End Sub
End Class
