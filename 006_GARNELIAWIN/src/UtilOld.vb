' Shared helpers for the Windows client. They pick lamp images and window-shape handlers by
' display mode, detect a second running copy of the program, show tooltips and play notification
' sounds through MCI. They also keep colour-dialog custom colours in the user INI file, build
' hatch brushes and format or check small values. The shape handlers are built once from embedded
' resources and kept in shared fields; GetTransparentHandler calls GenerateShapeArrays first on
' every call, so it never hands out an unbuilt field. PlaySoundFile and StopSoundFile share one
' MCI alias, and starting a sound first stops and closes the one before it. GetHatchBrush sizes a
' tile from the dpi, GetHatchBackgroundImage renders that tile, and FillHatched draws the diagonal
' lines on it.
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports GARNELIA.WIN.Service
Imports System.Threading
Imports Microsoft.Win32

Public NotInheritable Class UtilOld
	''' <summary>
	''' The private constructor stops instances from being created, so every member is reached
	''' through the class itself.
	''' </summary>
	Private Sub New()
	End Sub
	''' <summary>
	''' Character length of the buffer that GetShortPathName fills in PlaySoundFile.
	''' </summary>
	Const MAX_PATH As Integer = 260
	''' <summary>
	''' The ANSI ("A") entry points are declared. Because these are VB Declare statements, a ByVal
	''' String argument can be written in place by the API, which is how the message and short-path
	''' buffers receive their text.
	''' </summary>
	Private Declare Function mciGetErrorString Lib "winmm.dll" Alias "mciGetErrorStringA" (ByVal dwError As Integer, ByVal lpstrBuffer As String, ByVal uLength As Integer) As Integer
	Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer
	Private Declare Function GetShortPathName Lib "kernel32.dll" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer
	Private Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
	Private Declare Function RegisterWindowMessage Lib "user32.dll" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer
	Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
	Public Const BLINK_INTERVAL As Integer = 500

	''' <summary>
	''' One handler per lamp shape. They stay Nothing until GenerateShapeArrays runs and are then
	''' shared by every caller for the life of the process.
	''' </summary>
	Private Shared moTransparentForm_30x30 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_150x30 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_125x125 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_249x249 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_269x125 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_430x249 As Softwork.Drawing.TransparentFormHandler

	Private Shared moTransparentForm_Tower_Small_0 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Small_1 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Small_2 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Small_3 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Small_4 As Softwork.Drawing.TransparentFormHandler

	Private Shared moTransparentForm_Tower_Big_0 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Big_1 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Big_2 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Big_3 As Softwork.Drawing.TransparentFormHandler
	Private Shared moTransparentForm_Tower_Big_4 As Softwork.Drawing.TransparentFormHandler

	''' <summary>
	''' Set once every shape handler has been built, so later calls to GenerateShapeArrays return at
	''' once.
	''' </summary>
	Private Shared mbShapeGenerated As Boolean = False
	''' <summary>
	''' Maps a display mode to its prebuilt shape handler. For the two tower modes, nNumberOfStates
	''' picks the shape: 0 to 3 select the matching tower, and any other value, including 4, larger
	''' counts or negatives, selects tower 4. For example, StandardSmallSizeFourLevels with 2 states
	''' returns the big tower 2. Any mode not listed falls through to the 269x125 shape.
	''' </summary>
	Public Shared Function GetTransparentHandler(ByVal nDisplayMode As SlaveDisplayMode, ByVal nNumberOfStates As Integer) As Softwork.Drawing.TransparentFormHandler
		GenerateShapeArrays()
		Select Case nDisplayMode
			Case SlaveDisplayMode.StandardBigSizeSingleLamp
				Return moTransparentForm_249x249
			Case SlaveDisplayMode.StandardSmallSizeSingleLamp
				Return moTransparentForm_125x125
			Case SlaveDisplayMode.ErrorSymbolSmallSize
				Return moTransparentForm_30x30
			Case SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver
				Return moTransparentForm_150x30
			Case SlaveDisplayMode.StandardBigSizeTwoLevels
				Return moTransparentForm_430x249
			Case SlaveDisplayMode.StandardSmallSizeFourLevels
				If nNumberOfStates = 0 Then
					Return moTransparentForm_Tower_Big_0
				ElseIf nNumberOfStates = 1 Then
					Return moTransparentForm_Tower_Big_1
				ElseIf nNumberOfStates = 2 Then
					Return moTransparentForm_Tower_Big_2
				ElseIf nNumberOfStates = 3 Then
					Return moTransparentForm_Tower_Big_3
				Else
					Return moTransparentForm_Tower_Big_4
				End If
			Case SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels
				If nNumberOfStates = 0 Then
					Return moTransparentForm_Tower_Small_0
				ElseIf nNumberOfStates = 1 Then
					Return moTransparentForm_Tower_Small_1
				ElseIf nNumberOfStates = 2 Then
					Return moTransparentForm_Tower_Small_2
				ElseIf nNumberOfStates = 3 Then
					Return moTransparentForm_Tower_Small_3
				Else
					Return moTransparentForm_Tower_Small_4
				End If
			Case Else
				Return moTransparentForm_269x125
		End Select
	End Function

	''' <summary>
	''' Builds every shape handler from its embedded image, with white as the colour passed as the
	''' key. Each image is only alive while its handler is constructed and is disposed right after.
	''' The flag is set only after the last handler is built, so if a resource load throws, the next
	''' call starts over from the first shape.
	''' </summary>
	Public Shared Sub GenerateShapeArrays()
		If mbShapeGenerated Then Return
		Using oImage = My.Resources.Resources.LAMP_SHAPE_30x30
			moTransparentForm_30x30 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_150x30
			moTransparentForm_150x30 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_125x125
			moTransparentForm_125x125 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_249x249
			moTransparentForm_249x249 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_269x125
			moTransparentForm_269x125 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_430x249
			moTransparentForm_430x249 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_SMALL_0
			moTransparentForm_Tower_Small_0 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_SMALL_1
			moTransparentForm_Tower_Small_1 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_SMALL_2
			moTransparentForm_Tower_Small_2 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_SMALL_3
			moTransparentForm_Tower_Small_3 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_SMALL_4
			moTransparentForm_Tower_Small_4 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_BIG_0
			moTransparentForm_Tower_Big_0 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_BIG_1
			moTransparentForm_Tower_Big_1 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_BIG_2
			moTransparentForm_Tower_Big_2 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_BIG_3
			moTransparentForm_Tower_Big_3 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		Using oImage = My.Resources.Resources.LAMP_SHAPE_TOWER_BIG_4
			moTransparentForm_Tower_Big_4 = New Softwork.Drawing.TransparentFormHandler(oImage, Color.White)
		End Using
		mbShapeGenerated = True
	End Sub

	''' <summary>
	''' Returns the cached lamp image for a colour value, an on/off state and a display mode. Small
	''' two-level modes use the 18x17 set and big or four-level modes use the 36x34 set; in both,
	''' the counter colour has one image whatever the state. The single-lamp modes return the size's
	''' OFF image whenever the state is off, and also for any colour without an ON image there, such
	''' as counter or order signal. Modes not listed return Nothing.
	''' </summary>
	Public Shared Function GetLampImage(ByVal nColor As Integer, ByVal bStateSet As Boolean, ByVal nStyle As SlaveDisplayMode) As Image
		nColor = nColor And &HFFFFFFFF

		Select Case nStyle
			Case SlaveDisplayMode.StandardSmallSizeTwoLevels, SlaveDisplayMode.CounterSmallSize, SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels
				Select Case nColor
					Case Configuration.Colors.ColorBlueRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_BLUE_ON_18x17 Else Return UIImageCache.Instance.LAMP_BLUE_OFF_18x17
					Case Configuration.Colors.ColorGreenRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_GREEN_ON_18x17 Else Return UIImageCache.Instance.LAMP_GREEN_OFF_18x17
					Case Configuration.Colors.ColorRedRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_RED_ON_18x17 Else Return UIImageCache.Instance.LAMP_RED_OFF_18x17
					Case Configuration.Colors.ColorYellowRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_YELLOW_ON_18x17 Else Return UIImageCache.Instance.LAMP_YELLOW_OFF_18x17
					Case Configuration.Colors.ColorTransparentRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_WHITE_ON_18x17 Else Return UIImageCache.Instance.LAMP_WHITE_OFF_18x17
					Case Configuration.Colors.ColorSoundRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_SOUND_ON_18x17 Else Return UIImageCache.Instance.LAMP_SOUND_OFF_18x17
					Case Configuration.Colors.ColorCounterRGBValue
						Return UIImageCache.Instance.LAMP_COUNTER_18x17
					Case Configuration.Colors.ColorOrderSignalRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_JOB_ON_18x17 Else Return UIImageCache.Instance.LAMP_JOB_OFF_18x17
					Case Else
						Return UIImageCache.Instance.LAMP_EMPTY_18x17
				End Select

			Case SlaveDisplayMode.StandardBigSizeTwoLevels, SlaveDisplayMode.StandardSmallSizeFourLevels
				Select Case nColor
					Case Configuration.Colors.ColorBlueRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_BLUE_ON_36x34 Else Return UIImageCache.Instance.LAMP_BLUE_OFF_36x34
					Case Configuration.Colors.ColorGreenRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_GREEN_ON_36x34 Else Return UIImageCache.Instance.LAMP_GREEN_OFF_36x34
					Case Configuration.Colors.ColorRedRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_RED_ON_36x34 Else Return UIImageCache.Instance.LAMP_RED_OFF_36x34
					Case Configuration.Colors.ColorYellowRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_YELLOW_ON_36x34 Else Return UIImageCache.Instance.LAMP_YELLOW_OFF_36x34
					Case Configuration.Colors.ColorTransparentRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_WHITE_ON_36x34 Else Return UIImageCache.Instance.LAMP_WHITE_OFF_36x34
					Case Configuration.Colors.ColorSoundRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_SOUND_ON_36x34 Else Return UIImageCache.Instance.LAMP_SOUND_OFF_36x34
					Case Configuration.Colors.ColorCounterRGBValue
						Return UIImageCache.Instance.LAMP_COUNTER_36x34
					Case Configuration.Colors.ColorOrderSignalRGBValue
						If bStateSet Then Return UIImageCache.Instance.LAMP_JOB_ON_36x34 Else Return UIImageCache.Instance.LAMP_JOB_OFF_36x34
					Case Else
						Return UIImageCache.Instance.LAMP_EMPTY_36x34
				End Select

			Case SlaveDisplayMode.ErrorSymbolSmallSize, SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver
				If Not bStateSet Then Return UIImageCache.Instance.LAMP_OFF_150x30
				Select Case nColor
					Case Configuration.Colors.ColorBlueRGBValue
						Return UIImageCache.Instance.LAMP_BLUE_ON_150x30
					Case Configuration.Colors.ColorGreenRGBValue
						Return UIImageCache.Instance.LAMP_GREEN_ON_150x30
					Case Configuration.Colors.ColorRedRGBValue
						Return UIImageCache.Instance.LAMP_RED_ON_150x30
					Case Configuration.Colors.ColorYellowRGBValue
						Return UIImageCache.Instance.LAMP_YELLOW_ON_150x30
					Case Configuration.Colors.ColorTransparentRGBValue
						Return UIImageCache.Instance.LAMP_WHITE_ON_150x30
					Case Configuration.Colors.ColorSoundRGBValue
						Return UIImageCache.Instance.LAMP_SOUND_ON_150x30
					Case Else
						Return UIImageCache.Instance.LAMP_OFF_150x30
				End Select

			Case SlaveDisplayMode.StandardSmallSizeSingleLamp
				If Not bStateSet Then Return UIImageCache.Instance.LAMP_OFF_125x125
				Select Case nColor
					Case Configuration.Colors.ColorBlueRGBValue
						Return UIImageCache.Instance.LAMP_BLUE_ON_125x125
					Case Configuration.Colors.ColorGreenRGBValue
						Return UIImageCache.Instance.LAMP_GREEN_ON_125x125
					Case Configuration.Colors.ColorRedRGBValue
						Return UIImageCache.Instance.LAMP_RED_ON_125x125
					Case Configuration.Colors.ColorYellowRGBValue
						Return UIImageCache.Instance.LAMP_YELLOW_ON_125x125
					Case Configuration.Colors.ColorTransparentRGBValue
						Return UIImageCache.Instance.LAMP_WHITE_ON_125x125
					Case Configuration.Colors.ColorSoundRGBValue
						Return UIImageCache.Instance.LAMP_SOUND_ON_125x125
					Case Else
						Return UIImageCache.Instance.LAMP_OFF_125x125
				End Select

			Case SlaveDisplayMode.StandardBigSizeSingleLamp
				If Not bStateSet Then Return UIImageCache.Instance.LAMP_OFF_249x249
				Select Case nColor
					Case Configuration.Colors.ColorBlueRGBValue
						Return UIImageCache.Instance.LAMP_BLUE_ON_249x249
					Case Configuration.Colors.ColorGreenRGBValue
						Return UIImageCache.Instance.LAMP_GREEN_ON_249x249
					Case Configuration.Colors.ColorRedRGBValue
						Return UIImageCache.Instance.LAMP_RED_ON_249x249
					Case Configuration.Colors.ColorYellowRGBValue
						Return UIImageCache.Instance.LAMP_YELLOW_ON_249x249
					Case Configuration.Colors.ColorTransparentRGBValue
						Return UIImageCache.Instance.LAMP_WHITE_ON_249x249
					Case Configuration.Colors.ColorSoundRGBValue
						Return UIImageCache.Instance.LAMP_SOUND_ON_249x249
					Case Else
						Return UIImageCache.Instance.LAMP_OFF_249x249
				End Select

			Case Else
				Return Nothing
		End Select
	End Function

	''' <summary>
	''' Splits a 6-character identifier into dash-separated pairs, so "A1B2C3" becomes "A1-B2-C3".
	''' Any other length is returned unchanged, and a Nothing argument throws on the Length check.
	''' </summary>
	Public Shared Function FormatMAC(ByVal sMACString As String) As String
		If sMACString.Length <> 6 Then
			Return sMACString
		Else
			FormatMAC = sMACString.Substring(0, 2) & "-" & sMACString.Substring(2, 2) & "-" & sMACString.Substring(4, 2)
		End If
	End Function

	''' <summary>
	''' Prüft, ob die Anwendung bereits als anderen Prozess läuft
	''' </summary>
	''' <returns>Laufende Instanz gefunden</returns>
	Public Shared Function AppPrevInstance(ByVal bAppActivate As Boolean, ByVal sWindowTitle As String) As Boolean
		' A copy counts as already running only if it has the same process name, the same
		' executable path and the same session, and a different process id from this one.
		Dim proc As Process = Process.GetCurrentProcess()
		Dim fname As String = proc.MainModule.FileName
		Dim processId = proc.Id
		Dim processSessionId = proc.SessionId
		Dim processName = proc.ProcessName
		Dim processes = Process.GetProcessesByName(processName)
		For Each oProcess In processes
			' Reading MainModule of another process can throw. Any exception here skips that
			' process and moves on to the next.
			Try
				Dim processFileName = oProcess.MainModule.FileName
				If oProcess.SessionId = processSessionId _
				   And processFileName = fname _
				   And oProcess.Id <> processId Then

					If bAppActivate Then
						'Fenster finden und nach vorne holen
						Dim H As Integer
						Dim T As String = Nothing
						' With a Nothing class name, FindWindow matches on the window title alone.
						H = FindWindow(T, sWindowTitle)
						If H <> 0 Then
							' The registered message id is shared by every process that registers
							' the same string, so the running copy can recognise the message sent
							' here.
							T = Translate._C("WM_WERMAWIN_ACTIVATE")
							Dim msg As Integer = RegisterWindowMessage(T)
							SendMessage(CType(H, IntPtr), msg, 0, CType(0, IntPtr))
							Return True
						End If
					End If
					' A match is reported as True whether or not activation was asked for or the
					' window was found.
					Return True
				End If
			Catch ex As Exception
			End Try
		Next
		Return False
	End Function

	''' <summary>
	''' Zwingt die Anwendung einen bestimmten Prozess abzuwarten.
	''' </summary>
	''' <param name="id">Process-ID des Programms</param>
	''' <param name="maxWait">Wartezeit in Sekunden</param>
	Public Shared Sub WaitForProcess(ByVal id As Integer, ByVal maxWait As Integer)
		' Polls every 250 ms until the process id can no longer be resolved (GetProcessById throws
		' ArgumentException) or maxWait seconds have passed since entry. It returns either way and
		' gives no sign of which case ended the wait.
		Dim oProcess As Process
		Dim timeStop = Now
		While timeStop.AddSeconds(maxWait) > Now
			Try
				oProcess = Process.GetProcessById(id)
			Catch ex As ArgumentException
				Exit While
			End Try

			Thread.Sleep(250)
		End While
	End Sub

	''' <summary>
	''' Balloon tips count as disabled only when the registry value parses to 0. A missing value
	''' falls back to the default 1 and counts as enabled.
	''' </summary>
	Public Shared Function BalloonTipsEnabled() As Boolean
		If Softwork.Util.ParseInteger(CStr(Registry.GetValue(Translate._C("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced"), Translate._C("EnableBalloonTips"), 1))) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' Zeigt eine Nachricht in einem Balloon Tooltip an
	''' </summary>
	''' <param name="oCtlParent">Übergeordnetes Control (kann auch Nothing / null sein)</param>
	Public Shared Sub ShowTooltipAtPosition(ByVal oCtlParent As Control, ByVal ttToolTip As Windows.Forms.ToolTip, ByVal pCursor As Point, ByVal sTooltip As String, ByVal bBalloon As Boolean)
		' A balloon request is turned into a plain tooltip when the user setting turns balloon
		' tips off.
		If bBalloon Then
			bBalloon = BalloonTipsEnabled()
		End If
		If bBalloon Then
			'ACHTUNG: Wird der Tooltip Balloon ohne Titel angezeigt, dann wird
			'der Text deutlich weniger links verschoben (somit leer lassen!)
			ttToolTip.IsBalloon = False
			ttToolTip.IsBalloon = True
			ttToolTip.Active = False
			ttToolTip.Show("", oCtlParent, pCursor)
			ttToolTip.Active = True
			ttToolTip.Show(sTooltip, oCtlParent, pCursor)
		Else
			ttToolTip.IsBalloon = False
			' A plain tooltip is moved 5 pixels right and down from the given point, for example
			' from (100, 40) to (105, 45).
			pCursor.X = pCursor.X + 5
			pCursor.Y = pCursor.Y + 5
			ttToolTip.Show(sTooltip, oCtlParent, pCursor)
		End If
	End Sub

	''' <summary>
	''' Prüft, ob zu einem Master über 50 Slaves konfiguriert sind
	''' </summary>
	''' <param name="nMasterId">ID des Masters, für den die Anzahl der
	''' konfigurierten Slaves geprüft werden soll.</param>
	Public Shared Sub CheckAndShowMaxSlaveWarning(ByVal nMasterId As Integer)

		' Counts the slaves stored for this master. The 0 passed along is handed to GetSqlResult
		' with the query and the master id.
		Dim nSlaveCount As Integer = MainModule.gDB.GetSqlResult(Of Integer)(Translate._C("SELECT COUNT(*) FROM [slaveDevice] WHERE [masterId]=?"), 0, nMasterId)

		' The limit is strict: exactly 50 slaves gives no warning and 51 does. In the message, %1
		' is filled with the count and %2 with the limit.
		If nSlaveCount > 50 Then
			GlobalFunctions.MsgBox(Translate._T("Es sind nun %1 %slaves% für diesen %master% konfiguriert. Wir empfehlen Ihnen nicht mehr als %2 %slaves% je %master% zu betreiben, da dies abhängig von ihrer Umgebung (z.B. wegen schlechten Funkbedingungen, der PC-Geschwindigkeit usw.) zu vermehrten Störungen des Systems führen kann.", CStr(nSlaveCount), CStr(50)), vbExclamation + vbOKOnly, gsAppTitle)
		End If

	End Sub

	''' <summary>
	''' Prüft ob eine Mail-Adresse grundsätzlich gültig ist
	''' </summary>
	''' <param name="mailAddress">Zu prüfender String</param>
	''' <returns>Rückgabe ob Email grundsätzlich OK ist</returns>
	Public Shared Function IsMailOk(mailAddress As String) As Boolean
		' The checks apply rough shape rules only, in this order: no spaces, exactly one separator
		' and not at the start, and at least 5 characters from the separator to the end. For
		' example, a 6-character address with the separator at index 1 passes, since 6 - 1 = 5,
		' but a 5-character one fails. The part from the separator on must contain a dot and no
		' double dot. A Nothing address throws rather than returning False.
		If mailAddress.Contains(" ") Then Return False
		If Not mailAddress.Contains(Translate._C("@")) Then Return False
		If mailAddress.IndexOf(Translate._C("@")) = 0 Then Return False
		If mailAddress.IndexOf(Translate._C("@")) <> mailAddress.LastIndexOf(Translate._C("@")) Then Return False
		If mailAddress.Length - mailAddress.IndexOf(Translate._C("@")) < 5 Then Return False
		If Not mailAddress.Substring(mailAddress.IndexOf(Translate._C("@"))).Contains(".") Then Return False
		If mailAddress.Substring(mailAddress.IndexOf(Translate._C("@"))).Contains("..") Then Return False
		Return True
	End Function

	''' <summary>
	''' Used to post PlayNotifySound back onto the main form's thread.
	''' </summary>
	Private Delegate Sub PlayNotifySoundDelegate()
	Public Shared Sub PlayNotifySound()
		' Both settings are read before the thread check, so a call from another thread reads them
		' again when it runs on the UI thread.
		Dim sSnd As String = INI.GetValue(Configuration.UserConfigPath, Translate._C("Settings"), Translate._C("SoundFile"), "")
		If INI.GetValue(Configuration.UserConfigPath, Translate._C("Settings"), Translate._C("NoSound"), False) Then Return

		If gfMain Is Nothing Then Return
		' Called from a worker thread, the method queues itself on the main form's thread with
		' BeginInvoke and returns at once without waiting for the sound. With no main form,
		' nothing is played.
		If gfMain.InvokeRequired Then
			gfMain.BeginInvoke(New PlayNotifySoundDelegate(AddressOf PlayNotifySound))
			Return
		End If

		' An empty sound-file setting falls back to the system beep. A file that fails to play
		' does not fall back to the beep, because the result of PlaySoundFile is ignored.
		If Not sSnd = "" Then
			PlaySoundFile(sSnd)
		Else
			Beep()
		End If
	End Sub

	''' <summary>
	''' Stops and then closes the MCI alias opened by PlaySoundFile. The return length of 0 means no
	''' reply text is read, and error codes are not checked, so calling this with nothing open is
	''' harmless to the caller.
	''' </summary>
	Public Shared Sub StopSoundFile()
		Log.Debug("Sound-Playback beenden")
		Dim sCmd, sRes As String
		sCmd = Translate._C("stop track")
		sRes = ""
		mciSendString(sCmd, sRes, 0, 0)
		sRes = Translate._C("close track")
		sCmd = ""
		mciSendString(sRes, sCmd, 0, 0)
	End Sub

	Public Shared Function PlaySoundFile(ByVal sFilename As String) As Boolean
		Dim result As Integer
		' The 129-character buffer receives the MCI error text in the two failure branches below.
		Dim msg As String = New String(vbNullChar, 129)
		Dim sShortPath As String = New String(vbNullChar, MAX_PATH)

		' A missing file is logged and reported as False before any MCI command is sent.
		If Not IO.File.Exists(sFilename) Then
			Log.Debug(Translate._P("Die Sound-Datei '%1' wurde nicht gefunden", sFilename))
			Return False
		End If

		'Beendet eine mögliche vorherige Wiedergabe
		StopSoundFile()

		' The MCI command is a single space-separated string, so the short form of the path keeps
		' spaces in folder or file names from splitting the command. The fixed buffer is padded
		' with null characters, so the result passes through KillNull before it goes into the
		' command.
		GetShortPathName(sFilename, sShortPath, sShortPath.Length)
		sShortPath = Softwork.Text.Util.KillNull(sShortPath)

		Log.Debug(Translate._P("Starte Sound-Playback von '%1'", sFilename))
		Dim sCommand As String = Translate._C("open ") + sShortPath + Translate._C(" alias track")
		Dim sReturnString As String = ""
		' Opens the file under the alias that StopSoundFile closes. Any non-zero MCI result is
		' turned into text, logged and returned as False.
		result = mciSendString(sCommand, sReturnString, 0, 0)
		If result <> 0 Then
			mciGetErrorString(result, msg, msg.Length)
			Log.Debug(Translate._P("Sound-Playback Fehler: %1", msg))
			Return False
		End If
		sReturnString = Translate._C("play track")
		sCommand = ""
		' The play command returns without waiting for playback to finish, so the sound keeps
		' playing after this method returns True.
		result = mciSendString(sReturnString, sCommand, 0, 0)
		If result <> 0 Then
			mciGetErrorString(result, msg, msg.Length)
			Log.Debug(Translate._P("Sound-Playback Fehler: %1", msg))
			Return False
		End If
		Return True
	End Function

	''' <summary>
	''' Reads one INI entry per custom-colour slot the dialog has, keyed Color1, Color2 and so on
	''' (slot i uses key i + 1), with &amp;HFFFFFF as the default for a missing entry.
	''' SaveCustomColors writes the same keys, so the two round-trip.
	''' </summary>
	Public Shared Sub LoadCustomColors(ByVal dlg As System.Windows.Forms.ColorDialog)
		Dim mColors(dlg.CustomColors.Length - 1) As Integer
		For i As Integer = 0 To mColors.Length - 1
			mColors(i) = CInt(INI.GetValue(Configuration.UserConfigPath, Translate._C("CustomColors"), Translate._C("Color") + CStr(i + 1), &HFFFFFF))
		Next i
		dlg.CustomColors = mColors
	End Sub

	''' <summary>
	''' Writes every current custom colour of the dialog under the same numbered keys that
	''' LoadCustomColors reads.
	''' </summary>
	Public Shared Sub SaveCustomColors(ByVal dlg As System.Windows.Forms.ColorDialog)
		For i As Integer = 0 To dlg.CustomColors.Length - 1
			INI.SetValue(Configuration.UserConfigPath, Translate._C("CustomColors"), Translate._C("Color") + CStr(i + 1), CInt(dlg.CustomColors(i)))
		Next i
	End Sub

	''' <summary>
	''' The short overload passes 6 as the original dimension; the full overload ignores both the
	''' control and that dimension and returns nSizeX unchanged.
	''' </summary>
	Public Shared Function DpiX(ByVal oCtl As ContainerControl, ByVal nSizeX As Integer) As Integer
		Return DpiX(oCtl, nSizeX, 6)
	End Function
	Public Shared Function DpiX(ByVal oCtl As ContainerControl, ByVal nSizeX As Integer, ByVal nOrgDimensionX As Integer) As Integer
		Return nSizeX
	End Function

	''' <summary>
	''' As with DpiX, 13 is passed as the original dimension and the size comes back unchanged.
	''' </summary>
	Public Shared Function DpiY(ByVal oCtl As ContainerControl, ByVal nSizeY As Integer) As Integer
		Return DpiY(oCtl, nSizeY, 13)
	End Function
	Public Shared Function DpiY(ByVal oCtl As ContainerControl, ByVal nSizeY As Integer, ByVal nOrgDimensionY As Integer) As Integer
		Return nSizeY
	End Function

	''' <summary>
	''' Builds a Size from DpiX of the width and DpiY of the height, so the result equals the input
	''' size.
	''' </summary>
	Public Shared Function DpiXY(ByVal oCtl As ContainerControl, ByVal oSize As Size) As Size
		Dim oNewSize As New Size(DpiX(oCtl, oSize.Width), DpiY(oCtl, oSize.Height))
		Return oNewSize
	End Function

	Public Shared Function DpiXY(ByVal oCtl As ContainerControl, ByVal oSize As Size, ByVal nOrgDimensionX As Integer, ByVal nOrgDimensionY As Integer) As Size
		Dim oNewSize As New Size(DpiX(oCtl, oSize.Width, nOrgDimensionX), DpiY(oCtl, oSize.Height, nOrgDimensionY))
		Return oNewSize
	End Function

	''' <summary>
	''' Does nothing when the form, picture box or image is missing. Otherwise it switches to
	''' stretch mode and sizes the box from its image through DpiY and DpiX, which at present gives
	''' the image's own pixel size.
	''' </summary>
	Public Shared Sub DpiImageStretch(ByVal oForm As ContainerControl, ByVal oImage As PictureBox, ByVal nOrgDimensionX As Integer, ByVal nOrgDimensionY As Integer)
		If oImage Is Nothing OrElse oForm Is Nothing OrElse oImage.Image Is Nothing Then Exit Sub
		oImage.SizeMode = PictureBoxSizeMode.StretchImage
		oImage.Height = DpiY(oForm, oImage.Image.Height, nOrgDimensionY)
		oImage.Width = DpiX(oForm, oImage.Image.Width, nOrgDimensionX)
	End Sub

	''' <summary>
	''' Berechnet den nächss größeren Betrag zum darstellen von Diagramm Achsen
	''' </summary>
	''' <param name="value">Wert</param>
	Public Shared Function CeilForYAxis(ByVal value As Decimal, ByVal minFreeSpaceInPercent As Integer) As Decimal
		' Zero or negative input gives an axis maximum of 1.
		If value <= 0 Then
			Return 1D
		End If
		' Adds the requested headroom, then rounds up to a step of 5 at one order of magnitude
		' below the value's own. For example, 73 with 10 percent becomes 80.3;
		' Ceiling(Log10(80.3)) = 2, so the step is 5 * 10^0 = 5, and Ceiling(80.3 / 5) = 17 gives
		' 85. A value of 0.5 with 0 percent gives exp 0 and step 0.05, and stays 0.5.
		value = value * (100 + minFreeSpaceInPercent) / 100
		Dim exp As Integer = CInt(Math.Ceiling(Math.Log10(CDbl(value))))
		Dim unit As Decimal = CDec(5.0 * (10.0 ^ (exp - 2)))
		Dim newMax As Decimal = unit * Math.Ceiling(value / unit)
		Return newMax
	End Function

	Friend Shared Function IsReplacementMaster(sMacId As String) As Boolean
		' The configuration switch takes priority; when set, no identifier is treated as a
		' replacement master.
		If Configuration.DisableReplacementMasterDetection() Then
			Log.Debug("Die Erkennung eines Replacement-Master wurde über die Konfigurationsdatei deaktiviert")
			Return False
		End If
		' Only the exact, case-sensitive string "FFFFFF" counts as a replacement master.
		Return sMacId = "FFFFFF"
	End Function

	''' <summary>
	''' Turns a database null into an empty string. Other values go through CType to String, so
	''' Nothing stays Nothing and a value that cannot convert throws.
	''' </summary>
	Public Shared Function NTS(ByVal value As Object) As String
		If value Is DBNull.Value Then
			Return ""
		Else
			Return CType(value, String)
		End If
	End Function

	''' <summary>
	''' Formats minutes as whole hours and two-digit minutes, so 135 gives "2:15" and 1500 gives
	''' "25:00". Hours are not wrapped at 24, and the "n0" format adds the culture's group separator
	''' once the hours reach the thousands.
	''' </summary>
	Public Shared Function MinutesToString(value As Integer) As String
		Dim tSpan As New TimeSpan(0, value, 0)
		Return Math.Floor(tSpan.TotalHours).ToString(Translate._C("n0")) & ":" & tSpan.Minutes.ToString(Translate._C("00"))
	End Function


	''' <summary>
	''' Liefert den zu verwendenden Hatch-Stil für ein Alarmrad
	''' </summary>
	Public Shared Function GetHatchStyleFromColor(ByVal color As Color) As System.Drawing.Drawing2D.HatchStyle
		' The alpha byte is ORed onto the stored RGB value because ToArgb includes it. Only a
		' fully opaque sound colour gets forward diagonals; every other colour gets backward
		' diagonals.
		If color.ToArgb() = (&HFF000000 Or Configuration.Colors.ColorSoundRGBValue) Then
			Return System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal
		End If
		Return System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
	End Function

	''' <summary>
	''' Erstellt einen Hatch-Brush (1 zu 6 Balken)
	''' </summary>
	''' <param name="color">Farbe der Balken</param>
	''' <param name="dpi">Faktor für die Skalierung des Hatchings</param>
	''' <returns>Instanz des Brush-Objektes</returns>
	Public Shared Function GetHatchBrush(ByVal color As Color, ByVal dpi As Integer, ByVal style As Drawing2D.HatchStyle) As Brush
		' Line width and spacing scale from 96 dpi: at 96 dpi they are 1 and 6, giving a 7x7 tile;
		' at 144 dpi they are CInt(1.5) = 2 and 9, giving an 11x11 tile. Making the tile exactly
		' one line plus one gap wide lets the texture repeat without seams.
		Dim hatchWidth = CInt(1 * dpi / 96)
		Dim hatchSpacing = CInt(6 * dpi / 96)
		Using img As Image = GetHatchBackgroundImage(hatchSpacing + hatchWidth, hatchSpacing + hatchWidth, color, hatchWidth, hatchSpacing, style)
			Return New TextureBrush(img)
		End Using
	End Function

	''' <summary>
	''' Erzeugt ein Image zum Rendern eines nachtleuchtenden Hintergrundes (mit RollingPaintBrush)
	''' </summary>
	''' <param name="width">Texturbreite</param>
	''' <param name="height">Texturhöhe</param>
	''' <param name="color">Linienfarbe</param>
	''' <param name="hatchWidth">Breite der Linien</param>
	''' <param name="hatchSpacing">Abstand zwischen den Linien</param>
	''' <returns>Image-Instanz</returns>
	''' <remarks>Der Hintergrund ist völlig transparent (keine Anti-Alisasing-Artefakte wegen RollingPrintBrush)</remarks>
	Public Shared Function GetHatchBackgroundImage(ByVal width As Integer, ByVal height As Integer, ByVal color As Color, ByVal hatchWidth As Integer, ByVal hatchSpacing As Integer, ByVal style As Drawing2D.HatchStyle) As Image
		' The white fill reaches one pixel past each edge so no border pixel is left unpainted.
		Dim img As New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
		Using g As Graphics = Graphics.FromImage(img)
			g.FillRectangle(Brushes.White, -1, -1, width + 2, height + 2)
			' The hatch is drawn over an area three times the tile size, starting one tile before
			' the origin, so the diagonal lines run fully through the corners of the visible tile.
			FillHatched(g, color, New Rectangle(-width, -width, 3 * width, 3 * height), hatchSpacing, hatchWidth, style)
			g.Save()
		End Using
		Return img
	End Function
	''' <summary>
	''' Zeichnet eine Linienschraffierung
	''' </summary>
	''' <param name="g">Zeichnungscontext</param>
	''' <param name="color">Farbe der Linien</param>
	''' <param name="rect">Schraffur-Bereich</param>
	''' <param name="spacing">Abstand in Pixel zwischen zwei Linien</param>
	''' <param name="width">Stärke der Linien</param>
	Private Shared Sub FillHatched(ByVal g As Graphics, ByVal color As Color, ByVal rect As Rectangle, ByVal spacing As Integer, ByVal width As Integer, ByVal style As Drawing2D.HatchStyle)
		' In both styles, each line is a 45-degree diagonal whose two ends sit on the top edge and
		' on a side edge, and lines are stepped spacing + width apart.
		Using p As New Pen(color, width)
			If style = Drawing2D.HatchStyle.BackwardDiagonal Then
				' Backward diagonal: the start point walks right along the top edge and each line
				' runs down to the left edge. Drawing continues while x is less than Right +
				' Height, so the last lines still cross the bottom-right of the area.
				Dim x As Integer = rect.Left
				While x < rect.Right + rect.Height
					g.DrawLine(p, x, rect.Top, rect.Left, rect.Top + (x - rect.Left))
					x += spacing + width
				End While
			Else
				' Forward diagonal: the mirror image, with the start point walking left from the
				' right edge and each line running down to the right edge until it passes Left -
				' Height.
				Dim x As Integer = 0
				While rect.Right - x > rect.Left - rect.Height
					g.DrawLine(p, rect.Right - x, rect.Top, rect.Right, rect.Top + x)
					x += spacing + width
				End While
			End If
		End Using
	End Sub

	''' <summary>
	''' Parses base-16 text, so "1A" gives 26 and "FFFFFFFF" gives -1. A parse failure returns 0
	''' only when ignoreExceptions is True; otherwise the exception filter does not match and the
	''' error reaches the caller.
	''' </summary>
	Public Shared Function FromHex(value As String, ignoreExceptions As Boolean) As Integer
		Try
			Return System.Convert.ToInt32(value, 16)
		Catch ex As Exception When ignoreExceptions
			Return 0
		End Try
	End Function

	''' <summary>
	''' Holt die Platzierung des Main-Fensters
	''' </summary>
	''' <returns>Position des Windows oder Nothing, wenn nicht möglich</returns>
	Public Shared Function GetMainWindowPos() As Rectangle?
		' Returns Nothing when there is no main form, so callers must check HasValue before using
		' the rectangle.
		If gfMain Is Nothing Then Return Nothing
		Return New Rectangle(gfMain.Location, gfMain.Size)
	End Function

	''' <summary>
	''' Returns False without any network call when there is no database object or the reconnect
	''' dialog is already showing. Otherwise it sends a keep-alive to the service and runs a trivial
	''' query. Any exception from either call reaches the caller, so True means both completed.
	''' </summary>
	Public Shared Function EnsureConnected() As Boolean
		If gDB Is Nothing Then
			Return False
		End If
		If ServiceExceptionHandler.ReconnectDialogVisible Then
			Return False
		End If
		gService.KeepAlive()
		gDB.Execute(Translate._C("SELECT 1"))
		Return True
	End Function
End Class
