' Form that hides itself on the first timer tick and then stops the timer.
Option Strict Off
Option Explicit On
Partial Public Class Form4
	Inherits System.Windows.Forms.Form
	
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Me.Hide()
		Timer1.Enabled = False
	End Sub
End Class
