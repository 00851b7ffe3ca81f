''' <summary>
''' The licence library's functions that Form1 and Form2 call, beside Crypto and UsersUpdate in
''' Form1.
''' </summary>
Public Module License

	''' <summary>
	''' Ansi marshals each String argument, pw and ac, as a null-terminated single-byte string;
	''' every function declared here returns a Short, and each pn is passed by value.
	''' </summary>
	Public Declare Ansi Function SetGlobals Lib "cryp2007.dll" (ByVal pn As Short, ByVal pw As String) As Short
	Public Declare Ansi Function SetTrialSettings Lib "cryp2007.dll" (ByVal td As Short, ByVal tr As Short, ByVal tm As Short, ByVal pn As Short) As Short
	Public Declare Ansi Function SetModuleMask Lib "cryp2007.dll" (ByVal mm As Short) As Short
	Public Declare Ansi Function LicenseCheck Lib "cryp2007.dll" (ByVal pn As Short) As Short
	Public Declare Ansi Function IsLicensed Lib "cryp2007.dll" (ByVal pn As Short) As Short
	Public Declare Ansi Function ResetControlFile Lib "cryp2007.dll" () As Short
	Public Declare Ansi Function UsersCheck Lib "cryp2007.dll" () As Short
	Public Declare Ansi Function CheckActivationCode Lib "cryp2007.dll" (ByVal pn As Short) As Short
	''' <summary>
	''' Form2's OK handler passes the text box's contents here unchanged and ignores the returned
	''' Short before closing itself.
	''' </summary>
	Public Declare Ansi Function SetActivationCode Lib "cryp2007.dll" (ByVal ac As String) As Short
	Public Declare Ansi Function GetRuns Lib "cryp2007.dll" () As Short
	Public Declare Ansi Function SetTransferCode Lib "cryp2007.dll" (ByVal pn As Short) As Short

End Module
