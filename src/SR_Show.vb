''' <summary>
''' Opens a set of forms, each routine following the same pattern. It pushes its name on LocalPro
''' and calls Show on the form's existing instance (the x-suffixed name). If that throws, it creates
''' a new instance of the form class and shows it instead, then pops the name with a floor of zero.
''' The Finally blocks are empty, so the catch is the only fallback.
''' </summary>
Module SR_Show

    Public Sub SHOW_FrmFerias1()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_SHOW: SHOW_FrmFerias1"

        ' Any exception from Show, such as a null or disposed instance, is answered with a fresh
        ' FrmFerias1; the new one is not stored back in FrmFerias1x.
        Try
            FrmFerias1x.Show()
        Catch ex As Exception
            Dim rt As New FrmFerias1
            rt.Show()
        Finally
        End Try

        ' The decrement mirrors the push above, and the clamp keeps ELLocal at zero or more.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub SHOW_FrmFUN1()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_SHOW: SHOW_FrmFUN1"

        Try
            FrmFun1x.Show()
        Catch ex As Exception
            Dim rt As New FrmFUN1
            rt.Show()
        Finally
        End Try

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub SHOW_FrmFUN5()

        ' A critical message box is shown first, and the form is then opened anyway once the user
        ' closes it.
        MsgBox("DESATIVADO EM 15/11/2008", vbCritical, "SHOW_FrmFUN5")

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_SHOW: SHOW_FrmFUN5"

        Try
            FrmFun5x.Show()
        Catch ex As Exception
            Dim rt As New FrmFun5
            rt.Show()
        Finally
        End Try

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub


Public Sub SHOW_FrmFormula1()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_SHOW: SHOW_FrmFormula1"

        Try
            FrmFormula1x.Show()
        Catch ex As Exception
            Dim rt As New FrmFormula1
            rt.Show()
        Finally
        End Try
        
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub SHOW_FrmHora()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_SHOW: SHOW_FrmHora"

        Try
            FrmHorax.Show()
        Catch ex As Exception
            Dim rt As New FrmHora
            rt.Show()
        Finally
        End Try

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub SHOW_FrmPensao()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha: SHOW_FrmPensao"

        Try
            FrmPensaox.Show()
        Catch ex As Exception
            Dim rt As New FrmPensao
            rt.Show()
        Finally
        End Try

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub SHOW_FrmPensaoDEP()
        ELLocal = ELLocal + 1

        LocalPro(ELLocal) = "SR_Folha: SHOW_FrmPensaoDEP"

        Try
            FrmPensaoDEPx.Show()
        Catch ex As Exception
            Dim rt As New FrmPensaoDEP
            rt.Show()
        Finally
        End Try

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub SHOW_FrmTexto()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha: SHOW_FrmTexto"

        Try
            FrmTextox.Show()
        Catch ex As Exception
            Dim rt As New FrmTexto
            rt.Show()
        Finally
        End Try

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
