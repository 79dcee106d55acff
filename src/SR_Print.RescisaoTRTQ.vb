' Builds tables of line segments for two printed layouts and leaves them in the shared array
' mPrtLineXY, with Print_LINE holding how many rows were filled. Each routine first pushes its own
' name onto LocalPro at index ELLocal, and pops it again on exit. It then resets Print_LINE to
' zero and appends one row per segment, four values per row. Both routines overwrite the same
' array and counter, so a caller must read the result before calling either routine again.
Partial Module SR_Print

    ''' <summary>
    ''' Fills 22 rows of mPrtLineXY on every call, because nothing in this routine is conditional.
    ''' Afterwards Print_LINE is 22.
    ''' </summary>
    Sub Print_LineRetTXT_Rescisao_2016()

        ' Pushes a trace entry onto the LocalPro stack. The matching decrement at the end keeps
        ' the stack balanced, so nested routines each occupy their own slot.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "srPRINT = Print_LineRetTXT_Rescisao()"

        ' Restarting at zero makes this layout replace any table built earlier. Rows beyond the
        ' new count are not cleared, so only rows 1 through Print_LINE are valid afterwards.
        Print_LINE = 0

        Print_LINE = Print_LINE + 1
        ' In every row here, value 1 equals value 3. Only values 2 and 4 differ, and value 4 is
        ' always the larger, so each segment keeps one coordinate fixed. For this first row that
        ' coordinate is 192, and the segment spans 60 to 106.
        mPrtLineXY(Print_LINE, 1) = 192
        mPrtLineXY(Print_LINE, 2) = 60
        mPrtLineXY(Print_LINE, 3) = 192
        mPrtLineXY(Print_LINE, 4) = 106

        Print_LINE = Print_LINE + 1
        ' This row and the next three share the span 126 to 160 and sit at 250, 310, 410 and 508.
        ' Together they form one group of four dividers within the same band.
        mPrtLineXY(Print_LINE, 1) = 250
        mPrtLineXY(Print_LINE, 2) = 126
        mPrtLineXY(Print_LINE, 3) = 250
        mPrtLineXY(Print_LINE, 4) = 160

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 310
        mPrtLineXY(Print_LINE, 2) = 126
        mPrtLineXY(Print_LINE, 3) = 310
        mPrtLineXY(Print_LINE, 4) = 160

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 410
        mPrtLineXY(Print_LINE, 2) = 126
        mPrtLineXY(Print_LINE, 3) = 410
        mPrtLineXY(Print_LINE, 4) = 160

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 508
        mPrtLineXY(Print_LINE, 2) = 126
        mPrtLineXY(Print_LINE, 3) = 508
        mPrtLineXY(Print_LINE, 4) = 160


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 192
        mPrtLineXY(Print_LINE, 2) = 170
        mPrtLineXY(Print_LINE, 3) = 192
        mPrtLineXY(Print_LINE, 4) = 205

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 228
        mPrtLineXY(Print_LINE, 2) = 226
        mPrtLineXY(Print_LINE, 3) = 228
        mPrtLineXY(Print_LINE, 4) = 256

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 274
        mPrtLineXY(Print_LINE, 2) = 226
        mPrtLineXY(Print_LINE, 3) = 274
        mPrtLineXY(Print_LINE, 4) = 256

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 380
        mPrtLineXY(Print_LINE, 2) = 226
        mPrtLineXY(Print_LINE, 3) = 380
        mPrtLineXY(Print_LINE, 4) = 256


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 220
        mPrtLineXY(Print_LINE, 2) = 256
        mPrtLineXY(Print_LINE, 3) = 220
        mPrtLineXY(Print_LINE, 4) = 288

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 380
        mPrtLineXY(Print_LINE, 2) = 256
        mPrtLineXY(Print_LINE, 3) = 380
        mPrtLineXY(Print_LINE, 4) = 288


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 210
        mPrtLineXY(Print_LINE, 2) = 346
        mPrtLineXY(Print_LINE, 3) = 210
        mPrtLineXY(Print_LINE, 4) = 376

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 380
        mPrtLineXY(Print_LINE, 2) = 346
        mPrtLineXY(Print_LINE, 3) = 380
        mPrtLineXY(Print_LINE, 4) = 376

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 550
        mPrtLineXY(Print_LINE, 2) = 346
        mPrtLineXY(Print_LINE, 3) = 550
        mPrtLineXY(Print_LINE, 4) = 376


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 190
        mPrtLineXY(Print_LINE, 2) = 376
        mPrtLineXY(Print_LINE, 3) = 190
        mPrtLineXY(Print_LINE, 4) = 406

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 392
        mPrtLineXY(Print_LINE, 2) = 376
        mPrtLineXY(Print_LINE, 3) = 392
        mPrtLineXY(Print_LINE, 4) = 406

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 598
        mPrtLineXY(Print_LINE, 2) = 376
        mPrtLineXY(Print_LINE, 3) = 598
        mPrtLineXY(Print_LINE, 4) = 406


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 220
        mPrtLineXY(Print_LINE, 2) = 406
        mPrtLineXY(Print_LINE, 3) = 220
        mPrtLineXY(Print_LINE, 4) = 436


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 273
        mPrtLineXY(Print_LINE, 2) = 506
        mPrtLineXY(Print_LINE, 3) = 273
        mPrtLineXY(Print_LINE, 4) = 746

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 525
        mPrtLineXY(Print_LINE, 2) = 506
        mPrtLineXY(Print_LINE, 3) = 525
        mPrtLineXY(Print_LINE, 4) = 746


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 273
        mPrtLineXY(Print_LINE, 2) = 766
        mPrtLineXY(Print_LINE, 3) = 273
        mPrtLineXY(Print_LINE, 4) = 926

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 525
        mPrtLineXY(Print_LINE, 2) = 766
        mPrtLineXY(Print_LINE, 3) = 525
        mPrtLineXY(Print_LINE, 4) = 926

        ' Pops the trace entry. The clamp keeps ELLocal from going negative if the pushes and pops
        ' ever fall out of balance.
        ELLocal = ELLocal - 1
        If (ELLocal < 0) Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Builds the second layout in the same array. It produces 9 rows, or 10 when the test on
    ''' ww1(54) adds the last segment.
    ''' </summary>
    Sub Print_LineRetTXT_TRTQ()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "srPRINT = Print_LineRetTXT_TRTQ()"

        ' Resetting here discards whatever Print_LineRetTXT_Rescisao_2016 left in Print_LINE, so
        ' the two layouts never mix.
        Print_LINE = 0

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 170
        mPrtLineXY(Print_LINE, 2) = 60
        mPrtLineXY(Print_LINE, 3) = 170
        mPrtLineXY(Print_LINE, 4) = 95

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 170
        mPrtLineXY(Print_LINE, 2) = 114
        mPrtLineXY(Print_LINE, 3) = 170
        mPrtLineXY(Print_LINE, 4) = 146

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 224
        mPrtLineXY(Print_LINE, 2) = 146
        mPrtLineXY(Print_LINE, 3) = 224
        mPrtLineXY(Print_LINE, 4) = 178

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 380
        mPrtLineXY(Print_LINE, 2) = 146
        mPrtLineXY(Print_LINE, 3) = 380
        mPrtLineXY(Print_LINE, 4) = 178

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 520
        mPrtLineXY(Print_LINE, 2) = 146
        mPrtLineXY(Print_LINE, 3) = 520
        mPrtLineXY(Print_LINE, 4) = 178


        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 170
        mPrtLineXY(Print_LINE, 2) = 226
        mPrtLineXY(Print_LINE, 3) = 170
        mPrtLineXY(Print_LINE, 4) = 256

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 328
        mPrtLineXY(Print_LINE, 2) = 226
        mPrtLineXY(Print_LINE, 3) = 328
        mPrtLineXY(Print_LINE, 4) = 256

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 478
        mPrtLineXY(Print_LINE, 2) = 226
        mPrtLineXY(Print_LINE, 3) = 478
        mPrtLineXY(Print_LINE, 4) = 256

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 608
        mPrtLineXY(Print_LINE, 2) = 226
        mPrtLineXY(Print_LINE, 3) = 608
        mPrtLineXY(Print_LINE, 4) = 256


        ' The segment at 220, spanning 286 to 316, is added only when ww1(54) is not 1. For
        ' example, when ww1(54) = 1 the count stays at 9. Code that reads the table must therefore
        ' use Print_LINE rather than assume a fixed row count.
        If Not ww1(54) = 1 Then
            Print_LINE = Print_LINE + 1
            mPrtLineXY(Print_LINE, 1) = 220
            mPrtLineXY(Print_LINE, 2) = 286
            mPrtLineXY(Print_LINE, 3) = 220
            mPrtLineXY(Print_LINE, 4) = 316
        End If


        ' Pops the trace entry, clamping at zero as in the first routine.
        ELLocal = ELLocal - 1
        If (ELLocal < 0) Then ELLocal = 0

    End Sub
End Module
