''' <summary>
''' A dialog that closes on either button and reports, through a shared flag, whether save or cancel
''' was chosen.
''' </summary>
Public Class Form3
	
	''' <summary>
	''' Because the flag is shared, it keeps its value across instances.
	''' </summary>
	Public Shared iniaktualisieren As Boolean = False
	
	Public Sub New()
		Me.InitializeComponent()
	End Sub
	
	Private Sub Sender4TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
	End Sub
	
	Private Sub Senderneu5TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
	End Sub
	Private Sub SpeichernClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
		iniaktualisieren = True
		Me.Close()
	End Sub
	
	Private Sub AbbrechenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		iniaktualisieren = False
		Me.Close()
	End Sub
End Class
