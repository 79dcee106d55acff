' Holds private module-level state, one Short and four Long values, shared across this partial
' module.
Partial Module SR_FGTS84
    Dim wREC As Short
    Dim ValorBaseFGTS As Long
    Dim ValorBaseFGTSAcidente As Long
    Dim ValorBaseFGTSMilitar As Long
    Dim ValorBaseFGTS13 As Long

End Module
