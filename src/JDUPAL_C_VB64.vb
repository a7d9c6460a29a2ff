' Exposes functions of the native library JDUPAL_C_DLL64.dll to .NET code as shared methods with
' empty bodies, which the runtime binds to the named exports when first called. Every function
' takes a UInt32 device identifier first. Setter and getter pairs share one parameter order, and
' the getters take ByRef arguments that the native side fills, so values read by one can be passed
' back positionally to the other.
Imports System.Runtime.InteropServices

''' <summary>
''' The class holds no state and every member is Shared, so callers use it without creating an
''' instance.
''' </summary>
Public Class JDUPAL_C_VB64

#Region "indicator api"
    ''' <summary>
    ''' Boolean parameters and result use the default marshaling as a 4-byte Win32 BOOL, and each
    ''' Byte passes as one unsigned byte; SetLastError lets Marshal.GetLastWin32Error read the
    ''' native error code after the call.
    ''' </summary>
    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_SetLamp_Beep", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_SetLamp_Beep(ByVal ulDVID As UInt32, ByVal bRLamp As Boolean, ByVal byRLampfrequency As Byte, ByVal bGLamp As Boolean, ByVal byGLampfrequency As Byte, ByVal bYLamp As Boolean, ByVal byYLampfrequency As Byte, ByVal bBeep As Boolean, ByVal byBeepFrequency As Byte) As Boolean
    End Function

    ''' <summary>
    ''' ByRef arguments are passed as pointers, so the caller's variables receive whatever the
    ''' native code writes there.
    ''' </summary>
    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_GetLamp_Beep", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_GetLamp_Beep(ByVal ulDVID As UInt32, ByRef bRLamp As Boolean, ByRef byRLampfrequency As Byte, ByRef bGLamp As Boolean, ByRef byGLampfrequency As Byte, ByRef bYLamp As Boolean, ByRef byYLampfrequency As Byte, ByRef bBeep As Boolean, ByRef byBeepFrequency As Byte) As Boolean
    End Function

    ''' <summary>
    ''' Declared as Sub, so the caller gets no result back from this call.
    ''' </summary>
    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_CloseDV", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Sub JG_CloseDV(ByVal ulDVID As UInt32)
    End Sub

    ''' <summary>
    ''' ExactSpelling makes the runtime look up the export name exactly as given, without trying A-
    ''' or W-suffixed variants.
    ''' </summary>
    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_IfExist", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_IfExist(ByVal ulDVID As UInt32) As Boolean
    End Function

    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_OpenDV", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_OpenDV(ByVal ulDVID As UInt32) As Boolean
    End Function

    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_SetModel", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_SetModel(ByVal ulDVID As UInt32, ByVal iModel As Int32) As Boolean
    End Function

    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_GetModel", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_GetModel(ByVal ulDVID As UInt32, ByRef iModel As Int32) As Boolean
    End Function

    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_Clear", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_Clear(ByVal ulDVID As UInt32) As Boolean
    End Function

    ''' <summary>
    ''' Six frequency bytes come back by reference as three colour-and-beep pairs, in the same order
    ''' JG_SetManual takes them.
    ''' </summary>
    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_GetManual", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_GetManual(ByVal ulDVID As UInt32, ByRef byWarnRedFre As Byte, ByRef byWarnBeepFre As Byte, ByRef byHelpYellowFre As Byte, ByRef byHelpBeepFre As Byte, ByRef byNormalGreenFre As Byte, ByRef byNormalBeepFre As Byte) As Boolean
    End Function

    <DllImport("JDUPAL_C_DLL64.dll", EntryPoint:="JG_SetManual", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function JG_SetManual(ByVal ulDVID As UInt32, ByVal byWarnRedFre As Byte, ByVal byWarnBeepFre As Byte, ByVal byHelpYellowFre As Byte, ByVal byHelpBeepFre As Byte, ByVal byNormalGreenFre As Byte, ByVal byNormalBeepFre As Byte) As Boolean
    End Function
#End Region

End Class
