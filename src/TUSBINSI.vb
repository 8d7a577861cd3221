''' <summary>
''' Declares the TUSBINSI.DLL entry points the form calls; each takes the device id as Short, the
''' form treats a Short return of 0 as success, and both read calls return data through ByRef
''' Integer.
''' </summary>
Module TUSBINSI
	'TUSB-INS16I DLL
	'Initialyze & Finalyze
	Public Declare Function Tusbins16i_Device_Open Lib "TUSBINSI.DLL" (ByVal id As Short) As Short
	Public Declare Sub Tusbins16i_Device_Close Lib "TUSBINSI.DLL" (ByVal id As Short)
	'Command functions
	Public Declare Function Tusbins16i_Read Lib "TUSBINSI.DLL" (ByVal id As Short, ByRef dat As Integer) As Short
	'Event functions
	Public Declare Function Tusbins16i_EdgeSet Lib "TUSBINSI.DLL" (ByVal id As Short, ByVal dat As Integer, ByVal time As Byte) As Short
	Public Declare Function Tusbins16i_EdgeRead Lib "TUSBINSI.DLL" (ByVal id As Short, ByRef dat As Integer) As Short
End Module
