Option Strict Off
Option Explicit On
Module modRemoteRequestsData
	
	' Declare variables for temp storage of Remote Request records
	Public BSS_LastUsed_RRID As Integer
	Public BSS_LastUsed_LRID As Integer
	''' <summary>
	''' Created when the module initialises, so it exists on first use.
	''' </summary>
	Public BSS_RR_Collection As New Collection
	
End Module
