' Drives a serial firmware update and an error-log download for a device. cmdUpgrade_Click finds a
' port and sends a probe. It then waits for MSComm1_OnComm to fill lblSWID from text between "<"
' and ">". After that it either streams the pm lines one by one, waiting for a "." reply per line,
' or, when glog is set, requests the log and hands off to tmrGetLog. The handlers share fields
' such as fbck, replyto, logtext, logcnt and swid, and the upgrade button's OLE color doubles as
' the result flag: 255 (red) means failure and 65280 (green) means success.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

	
Partial Friend Class Fm_Bootload
	Inherits System.Windows.Forms.Form
	

	Private Sub cmdOpen_Click() Handles cmdOpen.Click
		' A return value of 0 counts as success; any other value shows no message.
		If ImportHEX.ImportHEXFile(MYFILENAME) = 0 Then MsgBox("Conversion Completed", MsgBoxStyle.Exclamation)
	End Sub
	
	
	Private Sub cmdGetErrorLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetErrorLog.Click
		' glog makes the shared upgrade routine jump to GetErrorLog once the device has answered
		' the probe.
		glog = True
		cmdGetErrorLog.Enabled = False
		cmdGetErrorLog.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
		' Reuses the upgrade handler for port discovery and device probing in log mode.
		cmdUpgrade_Click(cmdUpgrade, New System.EventArgs())
	End Sub
	
	Private Sub cmdUpgrade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpgrade.Click
		Dim cmd As String
		Dim i As Short
		
		cmdUpgrade.BackColor = System.Drawing.Color.Yellow
		cmdUpgrade.Enabled = False
		
		logretry = 0
		' With InputLen set to 1, each Input read returns one character, which the
		' single-character comparisons in MSComm1_OnComm depend on.
		MSComm1.InputLen = 1
		MSComm1.RThreshold = 1
		pgbErase.Value = 0
		pgbPGM.Value = 0
		pgbGetLog.Value = 0
		logsize = 0
		logtext = ""
		lblCommPort.Text = "------"
		lblSWID.Text = "------"
		System.Windows.Forms.Application.DoEvents()
		
		' A port number of 0 gives "COM0", which is treated as no port found.
		PCCommPort = "COM" & Trim(Str(FindPort.NewGetPortNum()))
		If PCCommPort = "COM0" Then
			cmdUpgrade.BackColor = System.Drawing.Color.Red
			MsgBox("COM port NOT found", MsgBoxStyle.Exclamation)
			cmdUpgrade.Enabled = True
			cmdGetErrorLog.Enabled = True
		Else
			Debug.Print("start: " & TimeOfDay)
			System.Windows.Forms.Application.DoEvents()
			lblCommPort.Text = PCCommPort
			
			cmdUpgrade.BackColor = System.Drawing.Color.Yellow
			
			' initialize progress bar
			pgbPGM.Minimum = 0
			' The bar's maximum matches the loop bound, since the loop runs i = 0 To lastline.
			pgbPGM.Maximum = lastline
			pgbPGM.Value = pgbPGM.Minimum
			pgbErase.Value = pgbErase.Minimum
			
			' start actual erase/pgm
			MSComm1.Settings = "115200,N,8,2"
			
			MSComm1.InputLen = 1
			MSComm1.RThreshold = 1
			
			SendCommand("X11Y")
			FindPort.Sleep(100)
			System.Windows.Forms.Application.DoEvents()
			' lblSWID is only set by MSComm1_OnComm during DoEvents, so if it still shows dashes,
			' no "<...>" reply arrived after the probe.
			If (lblSWID.Text = "------") Then
				cmdUpgrade.BackColor = System.Drawing.Color.Red
				MsgBox("Device NOT found", MsgBoxStyle.Exclamation)
				
				cmdUpgrade.Enabled = True
				cmdGetErrorLog.Enabled = True
				Exit Sub
			End If
			If glog Then
				GoTo GetErrorLog
			End If
			
			SendCommand("X44Y")
			FindPort.Sleep(1000)
			
			System.Windows.Forms.Application.DoEvents()
			' Color.Red converts to OLE 255, so a failure marked during DoEvents skips programming
			' entirely.
			If System.Drawing.ColorTranslator.ToOle(cmdUpgrade.BackColor) = 255 Then GoTo bupgrade_abort
			For i = 0 To lastline
				cmd = pm(i)
				SendCommand(cmd)
				
				' wait for a reply... prevents comm buffere overflow
				replytmr.Interval = 200
				' The wait below ends when either replytmr_Tick fires after 200 ms and sets
				' replyto, or any received character disables the timer in MSComm1_OnComm.
				replytmr.Enabled = True
				fbck = ""
				replyto = False
				
				Do
					System.Windows.Forms.Application.DoEvents()
				Loop While (replytmr.Enabled = True)
				' Only a "." reply is accepted. On a timeout, fbck stays "" and also fails here. A
				' reply such as "E" aborts with the button red.
				If fbck <> "." Then
					cmdUpgrade.BackColor = System.Drawing.ColorTranslator.FromOle(255)
					GoTo bupgrade_abort
				End If
				
				If replyto = True Then
					cmdUpgrade.BackColor = System.Drawing.ColorTranslator.FromOle(255)
					GoTo bupgrade_abort
				End If
				pgbPGM.Value = i
				
			Next i
			
			
			' Reached only after every line got its "." reply. Green then falls through into the
			' shared exit path.
			cmdUpgrade.BackColor = System.Drawing.ColorTranslator.FromOle(65280)
bupgrade_abort: 
			cmdUpgrade.Enabled = True
			
			' Failed runs exit here without sending X99Y; successful runs send it.
			If System.Drawing.ColorTranslator.ToOle(cmdUpgrade.BackColor) = 255 Then Exit Sub
			SendCommand("X99Y")
			FindPort.Sleep(100)
			System.Windows.Forms.Application.DoEvents()
			Debug.Print("end: " & TimeOfDay)
			Exit Sub
' Resets the counters that MSComm1_OnComm and tmrGetLog share, then lets tmrGetLog poll the
' incoming text.
GetErrorLog: 
			pgbGetLog.Maximum = 1000
			pgbGetLog.Visible = True
			logtext = ""
			prevlen = 0
			logcnt = 0
			getlen = False
			SendCommand("X33Y")
			
			MSComm1.RThreshold = 1
			tmrGetLog.Enabled = True
		End If
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		DoALL()
	End Sub
	
	Private Sub Fm_Bootload_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrorHandler
		
		MYNAME = "ARM1768"
		' Version parts are joined without separators, so version 1.2.3 gives "V123", APPNAME
		' "FWU_V123_MB" and MYFILENAME "ARM1768_123".
		VERSION = "V" & My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build
		APPNAME = "FWU_" & VERSION & "_MB"
		APPCAPT = Replace(APPNAME, "_", " ")
		BETAVER = ""
		MYFILENAME = MYNAME & "_" & My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build
		
		initpm()
		glog = False
		
		' The mode is chosen by the assembly name. Any name other than APPNAME gives the compact
		' error-log reader layout.
		If My.Application.Info.AssemblyName <> APPNAME Then
			Frame5.Visible = False
			cmdUpgrade.Visible = False
			cmdGetErrorLog.Visible = True
			' Positions are given in twips and converted to pixels for the rearranged layout.
			Label1.Top = VB6.TwipsToPixelsY(120)
			Label2.Top = VB6.TwipsToPixelsY(400)
			lblCommPort.Top = VB6.TwipsToPixelsY(120)
			lblSWID.Top = VB6.TwipsToPixelsY(400)
			lblGetLog.Top = VB6.TwipsToPixelsY(600 + 120)
			pgbGetLog.Top = VB6.TwipsToPixelsY(600 + 120)
			chkEraseLog.Top = VB6.TwipsToPixelsY(840 + 120)
			chkLoadFactoryDefaults.Top = VB6.TwipsToPixelsY(1200 + 120)
			Me.Height = VB6.TwipsToPixelsY(1760)
			Me.Width = VB6.TwipsToPixelsX(3800)
			pgbGetLog.Width = VB6.TwipsToPixelsX(2655)
			chkLoadFactoryDefaults.Enabled = False
			chkLoadFactoryDefaults.CheckState = System.Windows.Forms.CheckState.Unchecked
			apptype = ERRLOGAPP
			Me.Text = "ERRORLOG READER " & VERSION & BETAVER
			pgbPGM.Visible = False
		Else
			Me.Height = VB6.TwipsToPixelsY(2200)
			Me.Width = VB6.TwipsToPixelsX(3600)
			cmdGetErrorLog.Visible = False
			apptype = FWUAPP
			Label2.Visible = False
			lblSWID.Visible = False
			Text = APPCAPT
		End If
		
		Exit Sub
' Any error during loading is cleared, and the rest of the setup is skipped without notice.
ErrorHandler: 
		Err.Clear()
	End Sub
	
	Private Sub replytmr_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles replytmr.Tick
		' The timer acts as a one-shot: it disables itself and records a timeout for the upgrade
		' wait loop.
		replytmr.Enabled = False
		replyto = True
	End Sub
	
	Private Sub tmrFindPort_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrFindPort.Tick
		FindPort.tmrFindPort_Handler()
	End Sub
	
	Private Sub tmrGetLog_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrGetLog.Tick
		Dim i As Short
		
		' After the first "#" is counted, characters 5 to 8 of logtext are read once as the record
		' count. For example, "ABCD0012..." gives 12. CShort raises an error if those characters
		' are not numeric.
		If logcnt > 0 And getlen = False Then
			logsize = CShort(VB.Mid(logtext, 5, 4))
			pgbGetLog.Maximum = logsize
			getlen = True
		End If
		
		' The download counts as finished when logtext did not grow between two ticks. If nothing
		' arrived before the first tick, the length 0 equals prevlen 0 and it ends at once.
		If Len(logtext) = prevlen Then
			tmrGetLog.Enabled = False
			If chkEraseLog.CheckState = System.Windows.Forms.CheckState.Checked Then
				' Each command is sent twice, 100 ms apart.
				SendCommand("X77Y")
				FindPort.Sleep(100)
				SendCommand("X77Y")
				FindPort.Sleep(100)
			End If
			
			If chkLoadFactoryDefaults.CheckState = System.Windows.Forms.CheckState.Checked Then
				SendCommand("X88Y")
				FindPort.Sleep(100)
				SendCommand("X88Y")
				FindPort.Sleep(100)
			End If
			
			SendCommand("X99Y")
			FindPort.Sleep(100)
			
			' The port is closed before the log file is written.
			MSComm1.PortOpen = False
			i = FreeFile
			' Append mode adds every run's block to the same file.
			FileOpen(i, "C:\errlog.txt", OpenMode.Append)
			PrintLine(i, "###################################")
			PrintLine(i, "Date:    " & Today)
			PrintLine(i, "Time:    " & TimeOfDay)
			PrintLine(i, "Records: " & Trim(Str(logsize)))
			PrintLine(i, "###################################")
			PrintLine(i)
			PrintLine(i, "Date;Time;Pumpspeed;Ptoppres;Ptoptemp;Inletpres;Inlettemp;Motortemp;Flow;Blockflow;Errortext")
			
			' Skips the 8-character header that held the count. Replace makes a single pass, so
			' four spaces become two, not one.
			PrintLine(i, Replace(Mid(logtext, 9), "  ", " "))
			PrintLine(i)
			FileClose(i)
			' A red (255) button is left red; otherwise both buttons turn green.
			If System.Drawing.ColorTranslator.ToOle(cmdUpgrade.BackColor) <> 255 Then cmdUpgrade.BackColor = System.Drawing.ColorTranslator.FromOle(65280)
			If System.Drawing.ColorTranslator.ToOle(cmdUpgrade.BackColor) <> 255 Then cmdGetErrorLog.BackColor = System.Drawing.ColorTranslator.FromOle(65280)
			cmdUpgrade.Enabled = True
			' With zero records, the bar is filled to show completion.
			If logsize = 0 Then
				pgbGetLog.Maximum = 1
				pgbGetLog.Value = 1
				System.Windows.Forms.Application.DoEvents()
			End If
			cmdGetErrorLog.Enabled = True
		Else
			prevlen = Len(logtext)
		End If
	End Sub
	
	Private Sub MSComm1_OnComm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSComm1.OnComm
		Dim tmpbuf As String
		
		' Every line and error event is ignored. Only received characters are processed.
		Select Case MSComm1.CommEvent
		' Errors
			Case MSCommLib.CommEventConstants.comEventBreak 'A Break was received.
				Exit Sub
			Case MSCommLib.CommEventConstants.comEventFrame 'Framing Error
				Exit Sub
			Case MSCommLib.CommEventConstants.comEventOverrun 'Overrun
				Exit Sub
			Case MSCommLib.CommEventConstants.comEventRxOver 'Receive buffer overflow.
				Exit Sub
			Case MSCommLib.CommEventConstants.comEventRxParity 'Parity Error
				Exit Sub
			Case MSCommLib.CommEventConstants.comEventTxFull 'Transmit buffer full
				Exit Sub
			Case MSCommLib.CommEventConstants.comEventDCB 'Unexpected error retrieving DCB
				Exit Sub
		' Events
			Case MSCommLib.OnCommConstants.comEvCD 'Change in the CD line.
				Exit Sub
			Case MSCommLib.OnCommConstants.comEvCTS 'Change in the CTS line.
				Exit Sub
			Case MSCommLib.OnCommConstants.comEvDSR 'Change in the DSR line.
				Exit Sub
			Case MSCommLib.OnCommConstants.comEvRing 'The RI (ring indicator) signal has been detected.
				Exit Sub
			Case MSCommLib.OnCommConstants.comEvReceive
				tmpbuf = MSComm1.Input
				
				'controleer op #
				If (tmpbuf = "#") Then
					tmpbuf = vbCrLf
					
					logcnt = logcnt + 1
					pgbGetLog.Value = logcnt
				End If
				
				' controleren op cr/lf
				If tmpbuf = Chr(13) Then tmpbuf = ""
				
				'Set state to start serial-id retrieval
				If tmpbuf = "<" Then
					' Characters between "<" and ">" go only into swid and never reach fbck or
					' logtext.
					swidget = 1
					swid = ""
					tmpbuf = ""
				End If
				
				'Set state to stop serial-id retrieval
				If tmpbuf = ">" Then
					swidget = 0
					lblSWID.Text = swid
					tmpbuf = ""
				End If
				
				'if serial-id retrieval is started copy data
				If swidget = 1 Then
					swid = swid & tmpbuf
					tmpbuf = ""
				End If
				
				' fbck holds the last character after filtering, and any reception stops replytmr,
				' so the upgrade wait loop ends on the first character received.
				fbck = tmpbuf
				replytmr.Enabled = False
				logtext = logtext & tmpbuf
				Text111.Text = logtext
			Case MSCommLib.OnCommConstants.comEvSend 'There are SThreshold number of characters in the transmit buffer.
				Exit Sub
			Case MSCommLib.OnCommConstants.comEvEOF 'An EOF character was found in the input stream.
		End Select
		
	End Sub

End Class
