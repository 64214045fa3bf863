''' <summary>
''' Lists the three ways a login can be carried out: manual, automatic, and repeated.
''' </summary>
Public Enum LoginMode
	Login = 0
	AutoLogin = 1
	Relogin = 2
End Enum
