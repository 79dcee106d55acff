''' <summary>
''' Writes the report preferences selected on the Frm400x form into the shared report buffer mLinhas
''' as a separator, a title and one aligned row per filled label pair. Each row joins an "a" label
''' padded to 40 columns with the matching "b" text cut to 85 characters. The routine also records
''' its own name in LocalPro at depth ELLocal on entry and restores that depth on exit.
''' </summary>
Module SR_LISTAGEM
    ''' <summary>
    ''' Rows come out in fixed label order, 401 to 422 and then 430 to 437. Pairs whose test label
    ''' is blank add no line, so the section holds only the separator and title when nothing is
    ''' filled.
    ''' </summary>
    Public Sub Imprimir_Frm400_Menu_Preferencias()
        ' Pushes this routine's name one level deeper in LocalPro. The decrement at the end must
        ' match this increment so callers see their own depth again.
        ELLocal = ELLocal + 1: LocalPro(ELLocal) = "SR_LISTAGEM = Imprimir_Menu_Preferencias"
        ' Each row is written to mLinhas(ELmLinhas) straight after a Nova_Linha call, so the two
        ' statements stay together on one line.
        Nova_Linha(): mLinhas(ELmLinhas) = Linha_Tracos
        Nova_Linha(): mLinhas(ELmLinhas) = "Preferencias Selecionadas Neste Relatorio-----------------------------------------"
        ' In a single-line If, both Nova_Linha and the assignment run only when the label is
        ' non-blank. For example, a 7-character label gets Space(33), so its value starts at
        ' column 41. The value is cut to 85 characters and right-trimmed, so a row is at most 125
        ' characters long. Space needs a non-negative count, so this layout relies on trimmed
        ' labels of at most 40 characters.
        If RTrim(Frm400x.lbl401a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl401a.Text) & Space(40 - Len(RTrim(Frm400x.lbl401a.Text))) & RTrim(Mid(Frm400x.lbl401b.Text, 1, 85))
        If RTrim(Frm400x.lbl402a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl402a.Text) & Space(40 - Len(RTrim(Frm400x.lbl402a.Text))) & RTrim(Mid(Frm400x.lbl402b.Text, 1, 85))
        If RTrim(Frm400x.lbl403a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl403a.Text) & Space(40 - Len(RTrim(Frm400x.lbl403a.Text))) & RTrim(Mid(Frm400x.lbl403b.Text, 1, 85))
        If RTrim(Frm400x.lbl404a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl404a.Text) & Space(40 - Len(RTrim(Frm400x.lbl404a.Text))) & RTrim(Mid(Frm400x.lbl404b.Text, 1, 85))
        If RTrim(Frm400x.lbl405a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl405a.Text) & Space(40 - Len(RTrim(Frm400x.lbl405a.Text))) & RTrim(Mid(Frm400x.lbl405b.Text, 1, 85))
        If RTrim(Frm400x.lbl406a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl406a.Text) & Space(40 - Len(RTrim(Frm400x.lbl406a.Text))) & RTrim(Mid(Frm400x.lbl406b.Text, 1, 85))
        If RTrim(Frm400x.lbl407a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl407a.Text) & Space(40 - Len(RTrim(Frm400x.lbl407a.Text))) & RTrim(Mid(Frm400x.lbl407b.Text, 1, 85))
        If RTrim(Frm400x.lbl408a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl408a.Text) & Space(40 - Len(RTrim(Frm400x.lbl408a.Text))) & RTrim(Mid(Frm400x.lbl408b.Text, 1, 85))
        If RTrim(Frm400x.lbl409a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl409a.Text) & Space(40 - Len(RTrim(Frm400x.lbl409a.Text))) & RTrim(Mid(Frm400x.lbl409b.Text, 1, 85))
        If RTrim(Frm400x.lbl410a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl410a.Text) & Space(40 - Len(RTrim(Frm400x.lbl410a.Text))) & RTrim(Mid(Frm400x.lbl410b.Text, 1, 85))

        ' Rows 411 to 422 use the same rule as above: the "a" label decides whether the row is
        ' printed.
        If RTrim(Frm400x.lbl411a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl411a.Text) & Space(40 - Len(RTrim(Frm400x.lbl411a.Text))) & RTrim(Mid(Frm400x.lbl411b.Text, 1, 85))
        If RTrim(Frm400x.lbl412a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl412a.Text) & Space(40 - Len(RTrim(Frm400x.lbl412a.Text))) & RTrim(Mid(Frm400x.lbl412b.Text, 1, 85))
        If RTrim(Frm400x.lbl413a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl413a.Text) & Space(40 - Len(RTrim(Frm400x.lbl413a.Text))) & RTrim(Mid(Frm400x.lbl413b.Text, 1, 85))
        If RTrim(Frm400x.lbl414a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl414a.Text) & Space(40 - Len(RTrim(Frm400x.lbl414a.Text))) & RTrim(Mid(Frm400x.lbl414b.Text, 1, 85))
        If RTrim(Frm400x.lbl415a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl415a.Text) & Space(40 - Len(RTrim(Frm400x.lbl415a.Text))) & RTrim(Mid(Frm400x.lbl415b.Text, 1, 85))
        If RTrim(Frm400x.lbl416a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl416a.Text) & Space(40 - Len(RTrim(Frm400x.lbl416a.Text))) & RTrim(Mid(Frm400x.lbl416b.Text, 1, 85))
        If RTrim(Frm400x.lbl417a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl417a.Text) & Space(40 - Len(RTrim(Frm400x.lbl417a.Text))) & RTrim(Mid(Frm400x.lbl417b.Text, 1, 85))
        If RTrim(Frm400x.lbl418a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl418a.Text) & Space(40 - Len(RTrim(Frm400x.lbl418a.Text))) & RTrim(Mid(Frm400x.lbl418b.Text, 1, 85))
        If RTrim(Frm400x.lbl419a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl419a.Text) & Space(40 - Len(RTrim(Frm400x.lbl419a.Text))) & RTrim(Mid(Frm400x.lbl419b.Text, 1, 85))
        If RTrim(Frm400x.lbl420a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl420a.Text) & Space(40 - Len(RTrim(Frm400x.lbl420a.Text))) & RTrim(Mid(Frm400x.lbl420b.Text, 1, 85))
        If RTrim(Frm400x.lbl421a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl421a.Text) & Space(40 - Len(RTrim(Frm400x.lbl421a.Text))) & RTrim(Mid(Frm400x.lbl421b.Text, 1, 85))
        If RTrim(Frm400x.lbl422a.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl422a.Text) & Space(40 - Len(RTrim(Frm400x.lbl422a.Text))) & RTrim(Mid(Frm400x.lbl422b.Text, 1, 85))

        ' From here on, the "b" value text decides whether a row is printed, not the label. A pair
        ' with a blank label but a filled value still prints, as 40 spaces followed by the value.
        If RTrim(Frm400x.lbl430b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl430a.Text) & Space(40 - Len(RTrim(Frm400x.lbl430a.Text))) & RTrim(Mid(Frm400x.lbl430b.Text, 1, 85))
        If RTrim(Frm400x.lbl431b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl431a.Text) & Space(40 - Len(RTrim(Frm400x.lbl431a.Text))) & RTrim(Mid(Frm400x.lbl431b.Text, 1, 85))
        If RTrim(Frm400x.lbl432b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl432a.Text) & Space(40 - Len(RTrim(Frm400x.lbl432a.Text))) & RTrim(Mid(Frm400x.lbl432b.Text, 1, 85))
        If RTrim(Frm400x.lbl433b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl433a.Text) & Space(40 - Len(RTrim(Frm400x.lbl433a.Text))) & RTrim(Mid(Frm400x.lbl433b.Text, 1, 85))
        If RTrim(Frm400x.lbl434b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl434a.Text) & Space(40 - Len(RTrim(Frm400x.lbl434a.Text))) & RTrim(Mid(Frm400x.lbl434b.Text, 1, 85))
        If RTrim(Frm400x.lbl435b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl435a.Text) & Space(40 - Len(RTrim(Frm400x.lbl435a.Text))) & RTrim(Mid(Frm400x.lbl435b.Text, 1, 85))
        If RTrim(Frm400x.lbl436b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl436a.Text) & Space(40 - Len(RTrim(Frm400x.lbl436a.Text))) & RTrim(Mid(Frm400x.lbl436b.Text, 1, 85))
        If RTrim(Frm400x.lbl437b.Text) <> "" Then Nova_Linha(): mLinhas(ELmLinhas) = RTrim(Frm400x.lbl437a.Text) & Space(40 - Len(RTrim(Frm400x.lbl437a.Text))) & RTrim(Mid(Frm400x.lbl437b.Text, 1, 85))
        ' Restores the trace depth taken on entry. Any exception raised above would skip this
        ' line.
        ELLocal = ELLocal - 1
    End Sub
End Module
