''' <summary>
''' Calls the declarations of JDUPAL_C_VB64 as a caller would, for the device id given as the argument.
''' </summary>
Public Class Program

    Public Shared Sub Main(ByVal args() As String)
        Dim id As UInt32 = UInt32.Parse(args(0))
        Console.WriteLine("JG_OpenDV: " & JDUPAL_C_VB64.JG_OpenDV(id))
        Console.WriteLine("JG_IfExist: " & JDUPAL_C_VB64.JG_IfExist(id))
        JDUPAL_C_VB64.JG_SetLamp_Beep(id, True, 2, False, 0, True, 5, True, 1)
        PrintLamps(id)
        Dim model As Int32
        JDUPAL_C_VB64.JG_SetModel(id, 1)
        JDUPAL_C_VB64.JG_GetModel(id, model)
        Console.WriteLine("mode: " & model)
        Dim warnRed, warnBeep, helpYellow, helpBeep, normalGreen, normalBeep As Byte
        JDUPAL_C_VB64.JG_SetManual(id, 4, 4, 2, 2, 0, 0)
        JDUPAL_C_VB64.JG_GetManual(id, warnRed, warnBeep, helpYellow, helpBeep, normalGreen, normalBeep)
        Console.WriteLine("manual: warn {0}/{1}, help {2}/{3}, normal {4}/{5}", warnRed, warnBeep, helpYellow, helpBeep, normalGreen, normalBeep)
        JDUPAL_C_VB64.JG_Clear(id)
        PrintLamps(id)
        JDUPAL_C_VB64.JG_CloseDV(id)
        Console.WriteLine("JG_Clear after JG_CloseDV: " & JDUPAL_C_VB64.JG_Clear(id) & ", last error " & Marshal.GetLastWin32Error())
    End Sub

    ''' <summary>
    ''' Prints what JG_GetLamp_Beep reads back: each lamp and the beeper, on or off, with its frequency.
    ''' </summary>
    Private Shared Sub PrintLamps(ByVal id As UInt32)
        Dim red, green, yellow, beep As Boolean
        Dim redFre, greenFre, yellowFre, beepFre As Byte
        JDUPAL_C_VB64.JG_GetLamp_Beep(id, red, redFre, green, greenFre, yellow, yellowFre, beep, beepFre)
        Console.WriteLine("red {0} ({1}), green {2} ({3}), yellow {4} ({5}), beep {6} ({7})", red, redFre, green, greenFre, yellow, yellowFre, beep, beepFre)
    End Sub

End Class
