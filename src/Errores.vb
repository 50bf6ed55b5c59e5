Option Strict Off
Option Explicit On

''' <summary>
''' Error codes use the 0x8004xxxx range, so the high bit marks them as failure HRESULTs.
''' </summary>
Module Errores
    
    
    ' ------------------------
	' Errors
    ' ------------------------
	
	Public Const ERR_SOURCE As String = "GNS server"
	
	' .Net OPC Specification Generic command not supported error code.
	' v 1.04 2008.05.25 
    Public Const SCODE_NOT_IMPLEMENTED As Integer = &H80040000
	''' <summary>
	''' Starts with a space because the command name is put in front of it.
	''' </summary>
	Public Const MSG_NOT_IMPLEMENTED As String = " is not implemented by this driver."
	
	' External dll failed to load error code
	Public Const SCODE_DLL_LOADFAIL As Integer = &H80040001
	
	' Sample Server can't connect to device/object error code
	Public Const SCODE_NOT_CONNECTED As Integer = &H80040002
	Public Const MSG_NOT_CONNECTED As String = "The system is not connected"
	
	' Attempted to set a control value that was out of range error code
	Public Const SCODE_VAL_OUTOFRANGE As Integer = &H80040004
	Public Const MSG_VAL_OUTOFRANGE As String = "The value is out of range"
	
	' Missing dll or component must reinstall error code
	Public Const SCODE_COMPONENT_MISSING As Integer = &H80040005
	Public Const MSG_COMPONENT_MISSING As String = "Component or DLL missing"
	
    ''' <summary>
    ''' Shows only detMsg and returns -1 in every case. The message box is modal, so the caller
    ''' waits until the user closes it.
    ''' </summary>
    Function ProceedWithCriticalError(ByRef eCode As Integer, ByRef eMsg As String, ByRef detMsg As String) As Short
        ' end program for critical error
        MsgBox(detMsg, MsgBoxStyle.Critical, "Problem")
        ProceedWithCriticalError = -1
    End Function
End Module
