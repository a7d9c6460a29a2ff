''' <summary>
''' Runs each job of JDUPAL_C_VB64 into the stand-in, with devices 1 and 2 attached (JDUPAL_DEVICES=1,2).
''' </summary>
Public Class IndicatorTests

    <Fact>
    Public Sub OpensChecksAndClosesADevice()
        ' Existence is checked before opening, so JG_IfExist answers for an attached device that
        ' is not yet open.
        Assert.True(JDUPAL_C_VB64.JG_IfExist(1))
        Assert.True(JDUPAL_C_VB64.JG_OpenDV(1))
        Assert.True(JDUPAL_C_VB64.JG_SetModel(1, 0))
        JDUPAL_C_VB64.JG_CloseDV(1)
        ' After JG_CloseDV the same id must be opened again, so a call that needed it open now
        ' returns False.
        Assert.False(JDUPAL_C_VB64.JG_SetModel(1, 0))
    End Sub

    <Fact>
    Public Sub ReadsBackLampsAndBeeper()
        Dim red, green, yellow, beep As Boolean
        Dim redFre, greenFre, yellowFre, beepFre As Byte
        ' Each test opens device 1 itself, since xUnit does not fix the order tests run in.
        Assert.True(JDUPAL_C_VB64.JG_OpenDV(1))
        Assert.True(JDUPAL_C_VB64.JG_SetLamp_Beep(1, True, 3, False, 5, True, 7, False, 9))
        Assert.True(JDUPAL_C_VB64.JG_GetLamp_Beep(1, red, redFre, green, greenFre, yellow, yellowFre, beep, beepFre))
        Assert.Equal({True, False, True, False}, {red, green, yellow, beep})
        ' Frequencies read back as set even for lamps switched off, e.g. green stays 5 and beep
        ' stays 9.
        Assert.Equal(New Byte() {3, 5, 7, 9}, {redFre, greenFre, yellowFre, beepFre})
    End Sub

    <Fact>
    Public Sub ReadsBackTheMode()
        Dim model As Int32
        Assert.True(JDUPAL_C_VB64.JG_OpenDV(1))
        Assert.True(JDUPAL_C_VB64.JG_SetModel(1, 2))
        Assert.True(JDUPAL_C_VB64.JG_GetModel(1, model))
        Assert.Equal(2, model)
    End Sub

    <Fact>
    Public Sub ReadsBackTheManualFrequencies()
        Dim warnRed, warnBeep, helpYellow, helpBeep, normalGreen, normalBeep As Byte
        Assert.True(JDUPAL_C_VB64.JG_OpenDV(1))
        Assert.True(JDUPAL_C_VB64.JG_SetManual(1, 11, 12, 13, 14, 15, 16))
        Assert.True(JDUPAL_C_VB64.JG_GetManual(1, warnRed, warnBeep, helpYellow, helpBeep, normalGreen, normalBeep))
        ' The six bytes come back in the order they were passed, warn, help, then normal pairs.
        Assert.Equal(New Byte() {11, 12, 13, 14, 15, 16}, {warnRed, warnBeep, helpYellow, helpBeep, normalGreen, normalBeep})
    End Sub

    <Fact>
    Public Sub ClearTurnsLampsAndBeeperOff()
        Dim red, green, yellow, beep As Boolean
        Dim redFre, greenFre, yellowFre, beepFre As Byte
        Assert.True(JDUPAL_C_VB64.JG_OpenDV(1))
        Assert.True(JDUPAL_C_VB64.JG_SetLamp_Beep(1, True, 3, True, 5, True, 7, True, 9))
        Assert.True(JDUPAL_C_VB64.JG_Clear(1))
        Assert.True(JDUPAL_C_VB64.JG_GetLamp_Beep(1, red, redFre, green, greenFre, yellow, yellowFre, beep, beepFre))
        ' Only the on/off flags are checked here; the frequencies read after JG_Clear are not
        ' asserted.
        Assert.Equal({False, False, False, False}, {red, green, yellow, beep})
    End Sub

    <Fact>
    Public Sub FailsWithLastErrorForAnIdNotAttachedOrNotOpen()
        Assert.False(JDUPAL_C_VB64.JG_IfExist(9))
        Assert.False(JDUPAL_C_VB64.JG_OpenDV(9))
        Assert.NotEqual(0, Marshal.GetLastWin32Error())
        ' Device 2 is attached but was never opened, so this fails unlike device 9, which is
        ' absent.
        Assert.False(JDUPAL_C_VB64.JG_SetModel(2, 0))
        Assert.NotEqual(0, Marshal.GetLastWin32Error())
    End Sub

End Class
