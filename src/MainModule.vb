' Silently uninstalls earlier product codes, reads Outlook's current version from the registry and
' runs the matching setup from a relative folder. It then starts one more silent uninstall. A
' registry error starts that uninstall and ends the program; a missing key just ends it.
Imports Microsoft.Win32

Module MainModule

    Sub Main()

        Dim rkApp As RegistryKey

        'Remove previous versions prior to installing 
        Shell("msiexec /quiet /x{DAF617F1-4E72-469A-AFC8-6087BA022591}", Microsoft.VisualBasic.AppWinStyle.Hide, True)
        Shell("msiexec /quiet /x{A8F13D81-472E-437A-834A-8A9388106611}", Microsoft.VisualBasic.AppWinStyle.Hide, True)
        Shell("msiexec /quiet /x{45BDF7DA-167D-419E-A899-CA56BDA0FE85}", Microsoft.VisualBasic.AppWinStyle.Hide, True)

        Try
            rkApp = Registry.ClassesRoot.OpenSubKey("Outlook.Application")
        Catch Excep As Exception
            Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", Microsoft.VisualBasic.AppWinStyle.Hide, False)
            End
        End Try

        If rkApp Is Nothing Then
            End
        End If

        Dim rkParent As RegistryKey = rkApp
        Try
            ' The parent key is closed only after this child key is opened from it.
            rkApp = rkApp.OpenSubKey("CurVer", RegistryKeyPermissionCheck.ReadSubTree)
        Catch Excep As Exception
            Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", Microsoft.VisualBasic.AppWinStyle.Hide, False)
            End
        End Try
        rkParent.Close()

        If rkApp Is Nothing Then
            End
        End If

        ' Stays 0 if the value is missing or its suffix is not numeric, which leads to the
        ' incompatible-version message.
        Dim lngVersionNumber As Integer = 0

        Try
            ' Keeps the text after the last dot, so "Outlook.Application.14" gives 14.
            lngVersionNumber = CInt(rkApp.GetValue("").ToString.Substring(rkApp.GetValue("").ToString.LastIndexOf(".") + 1))
        Catch Excep As Exception

        End Try
        rkApp.Close()

        'lngVersionNumber refers to the office version number
        Select Case True
            Case lngVersionNumber < 11
                MsgBox("Please select a version of Office that is compatible with this Add-in")
            Case lngVersionNumber = 11 'Office 2003
                MsgBox("Office 2003")

                Shell("Office2003\Setup.exe", Microsoft.VisualBasic.AppWinStyle.NormalFocus, True)

            ' Select Case True takes the first true case, so this matches only 12 and 13.
            Case lngVersionNumber < 14 'Office 2007
                Shell("Office2007\Setup.exe", Microsoft.VisualBasic.AppWinStyle.NormalFocus, True)

            Case lngVersionNumber = 14 'Office 2010
                Shell("Office2010\Setup.exe", Microsoft.VisualBasic.AppWinStyle.NormalFocus, True)


            ' Version 15 and above reuse the 2010 setup.
            Case lngVersionNumber > 14
                ' Office version later than 2010
                MsgBox("Office version later than 2010")
                Shell("Office2010\Setup.exe", Microsoft.VisualBasic.AppWinStyle.NormalFocus, True)
        End Select

        ' Passes False, so Main returns without waiting for this uninstall to finish.
        Shell("msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}", Microsoft.VisualBasic.AppWinStyle.Hide, False)
    End Sub


End Module
