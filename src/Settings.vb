''' <summary>
''' The add-in's settings by key (acc, user, pass, AutoLogin, versioncheckinterval,
''' lastversioncheck). A key never set reads as empty. They are kept in one file in the add-in's
''' folder, a "key=value" line each, with the password written only encrypted.
''' </summary>
Module Settings

    Public AppSetting As New Collections.Specialized.NameValueCollection

    Friend Function SettingsFile() As String
        Return IO.Path.Combine(Utils.GetAddinPath(), "SynoNix.settings")
    End Function

    ''' <summary>
    ''' The password's key is derived from this machine's and user's names, so the file opens only
    ''' for the user who saved it.
    ''' </summary>
    Private Function PasswordKey() As Byte()
        Return New SymEncryptObject().CreateKeyBytesFromPassword(Environment.MachineName & "\" & Environment.UserName)
    End Function

    Public Sub LoadSetting()
        AppSetting.Clear()
        If Not IO.File.Exists(SettingsFile()) Then Return
        For Each line As String In Utils.ReadFile(SettingsFile()).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim pos As Integer = line.IndexOf("="c)
            AppSetting(line.Substring(0, pos)) = line.Substring(pos + 1)
        Next
        If AppSetting("pass") <> "" Then AppSetting("pass") = New SymEncryptObject().DecryptFromString(AppSetting("pass"), PasswordKey())
    End Sub

    Public Sub SaveSettings()
        Dim text As New System.Text.StringBuilder
        For Each key As String In AppSetting.AllKeys
            Dim value As String = AppSetting(key)
            If key = "pass" AndAlso value <> "" Then value = New SymEncryptObject().EncryptToString(value, PasswordKey())
            text.Append(key & "=" & value & vbCrLf)
        Next
        Utils.WriteFile(SettingsFile(), text.ToString)
    End Sub

    Public Sub UpdateLoginInfo(ByVal acc As String, ByVal user As String, ByVal pass As String)
        AppSetting("acc") = acc
        AppSetting("user") = user
        AppSetting("pass") = pass
        SaveSettings()
    End Sub

End Module
