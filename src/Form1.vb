''' <summary>
''' Channel-picking dialog: taking a selected entry sets the shared result flag, channel name and
''' channel id, and cancelling clears the flag, so other code can read these shared fields after the
''' form closes.
''' </summary>
Public Class Form1
	Public Shared result As Boolean = False
	Public Shared kanalname, kanalid As String
	
	
	Public Sub New()
		InitializeComponent()
		Me.Name = "Form1"
	End Sub
	
	Private Sub KlnehmenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' With no channel selected there is nothing to take, and the list stays open.
		If Me.listBox1.SelectedIndex = -1 Then Exit Sub
		result = True
		Form1.kanalname = CStr(Me.listBox1.SelectedItem)
		' listBox2 is kept index-parallel to listBox1.
		Me.listBox2.SelectedIndex = Me.listBox1.SelectedIndex
		' The id is the text before the first space, so "42 News" gives "42".
		Form1.kanalid = Strings.Left(CStr(Me.listBox2.SelectedItem), Me.listBox2.SelectedItem.ToString().IndexOf(" "))
		Me.Close()
	End Sub
	
	Private Sub KlabbrechenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.Close()
		result = False
	End Sub
	
	Private Sub Form1Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
	End Sub
	Private Sub ListBox1MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.listBox1.Focus()
	End Sub
End Class
