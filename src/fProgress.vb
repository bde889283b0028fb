Imports Microsoft.Win32

Public Class fProgress

	Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
		' The timer is turned off first so this sequence runs only once, five seconds after the
		' form opens.
		Timer1.Enabled = False


		'' First close any Office apps currently open
		Dim olApp() As Process = Process.GetProcessesByName("outlook")
		' Any running Office app stops the run; the own installer entry is removed, without
		' waiting, before the form closes.
		If olApp.Count > 0 Then
			MsgBox("Microsoft Outlook is currently active. Please close Office applications before running this installation")
			Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", AppWinStyle.Hide)
			Me.Close()
			Exit Sub
		End If

		Dim wdApp() As Process = Process.GetProcessesByName("winword")
		If wdApp.Count > 0 Then
			MsgBox("Microsoft Word is currently active. Please close Office applications before running this installation")
			Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", AppWinStyle.Hide)
			Me.Close()
			Exit Sub
		End If

		Dim exApp() As Process = Process.GetProcessesByName("excel")
		If exApp.Count > 0 Then
			MsgBox("Microsoft Excel is currently active. Please close Office applications before running this installation")
			Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", AppWinStyle.Hide)
			Me.Close()
			Exit Sub
		End If

		pbCheckingOffice.Visible = True
		' DoEvents lets the tick image repaint before the blocking waits below.
		Application.DoEvents()
		'' then try to uninstall the current Addin
		
		'' But first, check whether another msiexec process is running, because we will be waiting for that to finish
		Dim msiApp() As Process = Process.GetProcessesByName("msiexec")
		If msiApp.Count > 0 Then
			Threading.Thread.Sleep(2000) ' it could be just about to exit, so wait for a couple of seconds
		End If
		msiApp = Process.GetProcessesByName("msiexec") ' re-run the process check
		If msiApp.Count > 0 Then
			Threading.Thread.Sleep(2000) ' it could be just about to exit, so wait for another two seconds
		End If

		' and if it's still running by this point, we'll kill it.
		msiApp = Process.GetProcessesByName("msiexec") ' re-run the process check
		If msiApp.Count > 0 Then
			For Each msiProcess In msiApp
				msiProcess.Kill()
			Next
		End If

		' Now run the uninstall of previous versions
		Shell("msiexec /quiet /x{4A61D8C1-99FF-4944-9D6F-C55D94B08BB4}", AppWinStyle.Hide, True) ' PPaddin_revA
		Shell("msiexec /quiet /x{DAF617F1-4E72-469A-AFC8-6087BA022591}", AppWinStyle.Hide, True)
		Shell("msiexec /quiet /x{A8F13D81-472E-437A-834A-8A9388106611}", AppWinStyle.Hide, True)
		Shell("msiexec /quiet /x{45BDF7DA-167D-419E-A899-CA56BDA0FE85}", AppWinStyle.Hide, True)
		pbUninstalling.Visible = True
		Application.DoEvents()

		'' check Office version and install appropriate version if required
		Dim officeBaseInstall As Integer

		Dim Outlook As RegistryKey
		Try
			Outlook = Registry.ClassesRoot.OpenSubKey("Outlook.Application")
		Catch ex As Exception
			Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", AppWinStyle.Hide)

			End
		End Try
		' End stops the application at once, so no setup runs and Close is skipped.
		If Outlook Is Nothing Then
			End
		End If

		Dim OutlookApplication As RegistryKey = Outlook
		Try
			Outlook = Outlook.OpenSubKey("CurVer", RegistryKeyPermissionCheck.ReadSubTree)
		Catch ex As Exception
			Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", AppWinStyle.Hide)

			End
		End Try
		OutlookApplication.Close()
		If Outlook Is Nothing Then
			End
		End If

		officeBaseInstall = 0
		Try
			' CurVer's default value ends in the version number, e.g. "Outlook.Application.14"
			' gives 14. A missing value throws here and leaves 0, which falls into the
			' incompatible case.
			officeBaseInstall = Outlook.GetValue("").ToString.Substring(Outlook.GetValue("").ToString.LastIndexOf(".") + 1)
		Catch ex As Exception

		End Try
		Outlook.Close()

		' Cases are checked in order, so 12 and 13 reach the Office2007 setup only after 11 has
		' been handled.
		Select Case True
			Case officeBaseInstall < 11
				MsgBox("You do not have Microsoft Outlook installed or your version of Microsoft Outlook is not compatible with this Add-in. You need at least Outlook 2003.")
			Case officeBaseInstall = 11
				' Minimizing keeps this topmost form from covering the setup, which runs visibly
				' and is waited for.
				Me.WindowState = FormWindowState.Minimized
				Application.DoEvents()
				Shell("Office2003\Setup.exe", AppWinStyle.NormalFocus, True)
			Case officeBaseInstall < 14
				Me.WindowState = FormWindowState.Minimized
				Application.DoEvents()
				Shell("Office2007\Setup.exe", AppWinStyle.NormalFocus, True)
			Case officeBaseInstall = 14
				Me.WindowState = FormWindowState.Minimized
				Application.DoEvents()
				Shell("Office2010\Setup.exe", AppWinStyle.NormalFocus, True)
			Case officeBaseInstall > 14 ' use the most recent supported Office version in this case
				MsgBox("Office version later than 2010")
				Me.WindowState = FormWindowState.Minimized
				Application.DoEvents()
				Shell("Office2010\Setup.exe", AppWinStyle.NormalFocus, True)
		End Select

		'' then close this dialog
		Me.WindowState = FormWindowState.Normal
		Application.DoEvents()


		' Not waited for, so the form closes while the removal runs.
		Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", AppWinStyle.Hide) ' Remove self from programs list

		Me.Close()

	End Sub

	Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

	End Sub

	Private Sub fProgress_Load(sender As Object, e As EventArgs) Handles MyBase.Load

	End Sub
End Class
