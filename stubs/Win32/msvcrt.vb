' Stands in for msvcrt.dll: _controlfp, whose Declare line was in MODULE11.vb. FixFPU calls it to mask
' floating-point invalid-operation exceptions again after native code had unmasked them. Under Mono
' every floating-point exception stays masked and no native code here changes that, so this keeps
' the control word _controlfp reports: the bits in IN_Mask take their values from IN_New.
Partial Module MODULE11
    ' _CW_DEFAULT: every exception masked, 53-bit precision, round to nearest.
    Private FPControlWord As Integer = &H9001F

    Private Function _controlfp(ByVal IN_New As Integer, ByVal IN_Mask As Integer) As Integer
        FPControlWord = (FPControlWord And Not IN_Mask) Or (IN_New And IN_Mask)
        Return FPControlWord
    End Function
End Module
