Namespace ImageEditor
''' <summary>
''' Modal dialog opened by ShowSettingsForm: loading it fills TextBox_System with an OS summary, and
''' its OK button wipes the stored license values.
''' </summary>
Public Class EighthForm

    Private Sub EighthForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call ShowOsInfo()

    End Sub


    ''' <summary>
    ''' The summary is "OS : major.minor", then the bitness, a fixed literal and the hashed machine
    ''' ID from GetWindowsProductId.
    ''' </summary>
    Private Sub ShowOsInfo()
        Dim sysInfo As String
        Dim mid As String = GetWindowsProductId()
        Dim mbit As String
        Dim ops As System.OperatingSystem = System.Environment.OSVersion

        Dim olen As String = ops.Version.Major.ToString() + "." + ops.Version.Minor.ToString()
        If System.Environment.Is64BitOperatingSystem Then
            mbit = "64bit"
        Else
            mbit = "32bit"
        End If
        sysInfo = "OS : " & olen & "   " & mbit & "     16°-17° &   ID =" & mid

        TextBox_System.Text = sysInfo

    End Sub

    'OK: ライセンス認証を取り消す(レジストリのライセンス情報を削除)
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' The key is opened writable (second argument True) because DeleteValue needs write
        ' access. It is Nothing when the key was never created.
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\EvreTra\aucimage", True)
        If regkey IsNot Nothing Then
            For Each valueName As String In {"Licensekey", "Authorizationykey", "Installdate", "Installkey"}
                ' Passing False for throwOnMissingValue skips a value that is already absent
                ' instead of raising.
                regkey.DeleteValue(valueName, False)
            Next
            regkey.Close()
        End If
        ' The flag is set even when no key existed.
        deleteLicence = True
    End Sub


End Class
End Namespace
