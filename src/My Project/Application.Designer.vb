Option Strict Off
Option Explicit On

Namespace My
	Partial Friend Class MyApplication
		' The program starts with the form's default instance, which the modules reach as Fm_Bootload.
		<Global.System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub OnCreateMainForm()
			Me.MainForm = Global.FWU_1768.Fm_Bootload
		End Sub
	End Class
End Namespace
