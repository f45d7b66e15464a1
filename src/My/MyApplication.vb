' Runs once at application startup and does work only while the 初回起動 setting is still True. It
' first checks the OS version: non-NT platforms, NT major versions below 6, and 6.0 clear the
' flag, save it and stop. Later versions go on to look up two class registration keys under
' HKEY_CLASSES_ROOT. If neither key exists, it shows the JWord dialog. Every completed path ends
' by saving the flag as False.
Imports Microsoft.Win32

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim bln_JWORD_exists As Boolean
            Dim bln_JWORD_init As Boolean
            ' A False flag means an earlier start already finished this check, so every later
            ' start returns here.
            If MySettingsProperty.Settings.初回起動 = False Then
                Exit Sub
            End If
            '79 VistaOS 判定-----------------------------------------------------------------------
            Dim osVer As System.OperatingSystem
            osVer = System.Environment.OSVersion
            If osVer.Platform = PlatformID.Win32NT Then
                If osVer.Version.Major >= 6 Then    'Vista 7 
                    If osVer.Version.Major = 6 And osVer.Version.Minor >= 1 Then     'Win7以降
                    End If
                    If osVer.Version.Major = 6 And osVer.Version.Minor = 0 Then       'Vista
                        MySettingsProperty.Settings.初回起動 = False
                        MySettingsProperty.Settings.Save()
                        Exit Sub
                    End If
                    If osVer.Version.Major = 10 Then 'Win10
                    End If
                Else
                    MySettingsProperty.Settings.初回起動 = False
                    MySettingsProperty.Settings.Save()
                    Exit Sub
                End If
            Else
                MySettingsProperty.Settings.初回起動 = False
                MySettingsProperty.Settings.Save()
                Exit Sub
            End If
            '79 VistaOS 判定おわり-----------------------------------------------------------------------
            bln_JWORD_exists = False
            bln_JWORD_init = False

            '79 64bit OS対応-----------------------------------------------------------------------
            '79Microsoft #JapaneseWordProof クラスは安全にインストールされ、インスタンス化可能かチェックされます。
            Dim myReg_bit32 As RegistryKey
            Dim myReg_bit64 As RegistryKey
            ' Opened read-only; OpenSubKey returns Nothing for a missing key instead of throwing,
            ' which the checks below rely on.
            myReg_bit32 = Registry.ClassesRoot.OpenSubKey("clsid\{B83FC273-3522-4CC6-92EC-75CC86678DA4}", False)
            myReg_bit64 = Registry.ClassesRoot.OpenSubKey("clsid\{2ACECADE-0BC7-4c6f-95CF-A221CC161B52}", False)
            If myReg_bit32 Is Nothing And myReg_bit64 Is Nothing Then
                If MySettingsProperty.Settings.初回起動 = True Then
                    Dim my_JWord As JWord
                    my_JWord = New JWord
                    ' ShowDialog is modal, so startup waits here until the user closes the dialog.
                    my_JWord.ShowDialog()
                    my_JWord.Dispose()
                End If
            End If
            If myReg_bit32 IsNot Nothing Then myReg_bit32.Close()
            If myReg_bit64 IsNot Nothing Then myReg_bit64.Close()
            ' Saved after the keys are closed, so the dialog appears at most once for this user's
            ' settings store.
            MySettingsProperty.Settings.初回起動 = False
            MySettingsProperty.Settings.Save()
            '79 64bit OS対応おわり-----------------------------------------------------------------------
        End Sub
    End Class
End Namespace
