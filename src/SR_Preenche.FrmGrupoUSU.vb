' Fills the group form's menu list from the group row's packed menu codes, looking each code up
' and showing its name and text.
Partial Module SR_Preenche
    Public Sub Preenche_FrmGrupoUSU_ListMENU()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmGrupoUSU_ListMENU"

        TabTab = 514
        Frm200_Mensagem1("Aguarde: Localizando Menus Liberados para este Grupo")
        Pbar2_Prepara((Len(xRow_gUSU("menu_codigo")) / (4 + 8)))
        Dim TotReg As Int32 = (Len(xRow_gUSU("menu_codigo")) / (4 + 8))
        For SVez As Int32 = 1 To TotReg
            Pbar2_Rotina()
            ' Codes are fixed 12-character slices, so entry 2 starts at character 13.
            wwsNew(1) = Mid(xRow_gUSU("menu_codigo"), ((SVez - 1) * 12) + 1, (4 + 8))
            Call Leitura_TabTABx(RTrim(wwsNew(1)), "", "")
            ' Codes with no matching row are skipped.
            If xTabTabx.Rows.Count > 0 Then
                xRow_TABTABx = xTabTabx.Rows(0)
                FrmGrupoUSUx.ListMenu.Items.Add(RTrim(xRow_TABTABx("nome")) + Space(20 - Len(RTrim(xRow_TABTABx("nome")))) + " - " + xRow_TABTABx("textomemo"))
            End If
        Next
        Frm200_Mensagem2()

        ELLocal = ELLocal - 1
        ' Keeps the trace index from going negative.
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
