' Maps a year and month to one fixed set of payroll figures and stores it in shared Tabela_*
' fields. The set holds the minimum wage, up to four contribution bands, one or two
' family-allowance bands, five income-tax bands with their deductions, and the per-dependent
' deduction. A single ElseIf chain, newest period first, picks the set. Nothing is read from
' storage or returned, so a caller must run it for the month being processed before reading the
' fields. The fields then keep that month's figures until the next call.
Partial Module SR_Preenche
    ''' <summary>
    ''' Loads the legal figures for month wMes of year wAno into the module-level Tabela_* fields
    ''' read by later payroll steps. Amounts are in cents and rates in hundredths of a percent, so
    ''' 750 is 7.5% and 2750 is 27.5%. A month outside 1 to 12 is not rejected; it falls to
    ''' whichever branch its test allows.
    ''' </summary>
    Public Sub Preenche_INSS_IRRF(wMes As Integer, wAno As Integer)
        'Tabelas INSS e IRRF

        ELLocal = ELLocal + 1
        ' The counter and the LocalPro slot form a stack of routine labels. It is raised here and
        ' lowered before leaving, so a caller sees the same depth on return. LocalPro must have a
        ' slot at the new index or the assignment throws.
        LocalPro(ELLocal) = "SR_Prepara: Preenche_FrmMeses"

        ' Branches are tried top to bottom and the first match wins. Most tests use >=, so they
        ' overlap, and a newer period must sit above every older one it would otherwise shadow.
        ' January of any year from 2024 on fails this test and goes to the next branch.
        If wAno >= 2024 And wMes >= 2 Then
            ' From March 2020 on, the first contribution band ends at the minimum wage, so every
            ' branch down to that point sets Tabela_Inss1 equal to Tabela_SM. Change the two
            ' together.
            Tabela_SM = 141200
            Tabela_Inss1 = 141200
            ' Four contribution rates, 7.5%, 9%, 12% and 14%, hold in every branch from March 2020
            ' on. Only the band limits change between those branches. In this branch band 4 ends
            ' at 778602, the highest limit with a nonzero rate.
            Tabela_Inss1Perc = 750
            Tabela_Inss2 = 266668
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 400003
            Tabela_Inss3Perc = 1200
            Tabela_Inss4 = 778602
            Tabela_Inss4Perc = 1400
            ' Bands 5 and 6 are zeroed in every branch. Every branch assigns all contribution,
            ' family-allowance and IRRF band fields, so none of them keeps a value from an earlier
            ' call.
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' A single family-allowance band: 6204 a child for a wage up to 181926. The same pair
            ' is repeated in the January 2024 branch below, so the two branches differ only in the
            ' income-tax figures.
            Tabela_SF1_Limite = 181926
            Tabela_SF1 = 6204
            ' From November 2019 on, family allowance has a single band, and the second band's
            ' limit and amount are zero.
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            ' Band 1 of the income tax has a zero rate and zero deduction, so a base up to 225920
            ' pays nothing. At the limit, 225920 × 7.5% − 16944 = 0, so the tax rises from zero
            ' with no jump when a base crosses into band 2.
            Tabela_IRRF1 = 225920
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            ' Follows the deduction rule with this branch's first limit: 225920 × 7.5% = 16944.
            ' Then 16944 + 282665 × 7.5% ≈ 38144, 38144 + 375105 × 7.5% ≈ 66277, and 66277 +
            ' 466468 × 5% ≈ 89600. Example: a base of 250000 gives 250000 × 7.5% − 16944 = 1806.
            Tabela_IRRF_Ded2 = 16944
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 38144
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 66277
            Tabela_IRRF4Perc = 2250
            ' Band 5 has no real ceiling. 999999999 stands far above the band 4 limit of 466468,
            ' so every base past band 4 and below that figure falls in the 27.5% band.
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 89600
            Tabela_IRRF5Perc = 2750
            ' The deduction per dependent, 18959, is the same in every branch from April 2015 up
            ' to this one.
            Tabela_IRRF_Dependente = 18959
            '
            'ATENÇÃO: VALORES QUE NÃO FORAM AINDA ATUALIZADOS
            '
            Tabela_IRRF_Opcional_Percentual = 2500
            Tabela_IRRF_Opcional_Deducao = 56480
        ElseIf wAno >= 2024 And wMes = 1 Then
            ' January 2024 and later Januaries. It matches the branch above in minimum wage,
            ' contribution and family-allowance figures and in the dependent deduction. It differs
            ' only in the income-tax first limit, the deductions that follow from it, and the
            ' optional deduction.
            Tabela_SM = 141200
            Tabela_Inss1 = 141200
            Tabela_Inss1Perc = 750
            Tabela_Inss2 = 266668
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 400003
            Tabela_Inss3Perc = 1200
            Tabela_Inss4 = 778602
            Tabela_Inss4Perc = 1400
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 181926
            Tabela_SF1 = 6204
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            ' This band 1 limit and the deductions below are the same as in the May 2023 branch.
            ' Only band 1 is lower than in the February 2024 branch; bands 2 to 4 keep their
            ' limits.
            Tabela_IRRF1 = 211200
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            ' Each deduction equals the previous one plus the previous band's limit times the rate
            ' step. For example, 211200 × 7.5% = 15840, 15840 + 282665 × 7.5% ≈ 37040, and 65173 +
            ' 466468 × 5% ≈ 88496. With these, a base of 300000, which lies between 282665 and
            ' 375105, gives 300000 × 15% − 37040 = 7960.
            Tabela_IRRF_Ded2 = 15840
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 37040
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 65173
            Tabela_IRRF4Perc = 2250
            ' The same open ceiling for band 5 is used in every branch, so the five income-tax
            ' bands always cover the full range of bases the fields can describe.
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 88496
            Tabela_IRRF5Perc = 2750

            Tabela_IRRF_Dependente = 18959

            ' The two optional fields are assigned only in the three branches from May 2023 on,
            ' and every earlier branch leaves whatever an earlier call stored. The deduction is
            ' 25% of the first band limit: 211200 × 25% = 52800, and 225920 × 25% = 56480 in the
            ' branch above.
            Tabela_IRRF_Opcional_Percentual = 2500
            Tabela_IRRF_Opcional_Deducao = 52800

        ElseIf wAno = 2023 And wMes >= 5 Then
            ' May to December 2023. The minimum wage rises to 132000 and band 1 of the
            ' contribution follows it, while bands 2 to 4 keep the January-to-April limits of
            ' 257129, 385694 and 750749.
            Tabela_SM = 132000
            Tabela_Inss1 = 132000
            Tabela_Inss1Perc = 750
            Tabela_Inss2 = 257129
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 385694
            Tabela_Inss3Perc = 1200
            Tabela_Inss4 = 750749
            Tabela_Inss4Perc = 1400
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Family allowance is the same in both 2023 branches: 5982 a child up to 175418.
            Tabela_SF1_Limite = 175418
            Tabela_SF1 = 5982
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            ' Income-tax figures here are identical to the January 2024 branch. With them a base
            ' of 250000 pays 250000 × 7.5% − 15840 = 2910.
            Tabela_IRRF1 = 211200
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 15840
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 37040
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 65173
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 88496
            Tabela_IRRF5Perc = 2750

            Tabela_IRRF_Dependente = 18959

            ' The optional deduction of 52800 pairs with this branch's band 1 limit of 211200 at
            ' 25%. The two 2024 branches keep the same rate but change the deduction with their
            ' own band 1 limit.
            Tabela_IRRF_Opcional_Percentual = 2500
            Tabela_IRRF_Opcional_Deducao = 52800
        ElseIf wAno = 2023 And wMes < 5 Then
            ' January to April 2023. Because the test is only wMes < 5, a month of 0 or below in
            ' 2023 also lands here and gets these figures.
            Tabela_SM = 130200
            Tabela_Inss1 = 130200
            Tabela_Inss1Perc = 750
            Tabela_Inss2 = 257129
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 385694
            Tabela_Inss3Perc = 1200
            Tabela_Inss4 = 750749
            Tabela_Inss4Perc = 1400
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 175418
            Tabela_SF1 = 5982
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            ' This income-tax table, with band 1 ending at 190398, is shared unchanged by every
            ' branch from April 2015 up to April 2023. Its deductions follow the same rule: 190398
            ' × 7.5% ≈ 14280, 14280 + 282665 × 7.5% ≈ 35480, 35480 + 375105 × 7.5% ≈ 63613, 63613
            ' + 466468 × 5% ≈ 86936.
            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno = 2022 Then
            ' The whole of 2022 comes here whatever the month, since the test checks only the
            ' year. A month outside 1 to 12 in 2022 gets the same figures.
            Tabela_SM = 121200
            Tabela_Inss1 = 121200
            Tabela_Inss1Perc = 750
            Tabela_Inss2 = 242735
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 364103
            Tabela_Inss3Perc = 1200
            Tabela_Inss4 = 708722
            Tabela_Inss4Perc = 1400
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Family allowance for 2022: 5647 a child up to 165598.
            Tabela_SF1_Limite = 165598
            Tabela_SF1 = 5647
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno = 2021 Then
            ' The whole of 2021, tested by year alone like 2022, so every month value of 2021 gets
            ' these figures.
            Tabela_SM = 110000
            Tabela_Inss1 = 110000
            Tabela_Inss1Perc = 750
            Tabela_Inss2 = 220348
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 330522
            Tabela_Inss3Perc = 1200
            Tabela_Inss4 = 643357
            Tabela_Inss4Perc = 1400
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Family allowance for 2021: 5127 a child up to 150325.
            Tabela_SF1_Limite = 150325
            Tabela_SF1 = 5127
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf (wAno = 2020 And wMes >= 3) Or wAno > 2021 Then
            ' The first part takes March to December 2020. The wAno > 2021 part is reached only by
            ' a year from 2024 on with a month below 1, because 2022, 2023 and valid months of
            ' 2024 on are taken above. For example, year 2025 with month 0 gets these figures.
            Tabela_SM = 104500
            Tabela_Inss1 = 104500
            Tabela_Inss1Perc = 750
            Tabela_Inss2 = 208960
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 313440
            Tabela_Inss3Perc = 1200
            ' The band 4 limit of 610106 equals the band 3 limit of January and February 2020. The
            ' upper end of the contribution table stays put while its three bands become four.
            Tabela_Inss4 = 610106
            Tabela_Inss4Perc = 1400
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 142556
            Tabela_SF1 = 4862
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno >= 2020 And wMes = 2 Then
            ' February 2020 differs from January 2020 only in the minimum wage, 104500 against
            ' 103900. Every other field in the two branches is the same.
            Tabela_SM = 104500
            ' Before March 2020 there are three contribution bands at 8%, 9% and 11%, band 4 is
            ' zeroed, and the first band limit lies above the minimum wage.
            Tabela_Inss1 = 183029
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 305052
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 610106
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 142556
            Tabela_SF1 = 4862
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno >= 2020 And wMes = 1 Then
            ' Only January 2020 reaches here, because January of 2024 on goes to the second
            ' branch. In the three-band scheme band 1 ends at 183029, well above this minimum
            ' wage.
            Tabela_SM = 103900
            Tabela_Inss1 = 183029
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 305052
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 610106
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 142556
            Tabela_SF1 = 4862
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno >= 2019 And wMes >= 11 Then
            ' Contribution figures are the same as January to October 2019. Only the family
            ' allowance changes at November 2019.
            Tabela_SM = 99800
            Tabela_Inss1 = 175181
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 291972
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 583945
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' The single band keeps the upper limit of the old second band, 136443, and the amount
            ' of the old first band, 4654. Every wage up to 136443 now gets 4654 a child.
            Tabela_SF1_Limite = 136443
            Tabela_SF1 = 4654
            Tabela_SF2_Limite = 0
            Tabela_SF2 = 0

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno >= 2019 And wMes >= 1 And wMes < 11 Then
            Tabela_SM = 99800
            Tabela_Inss1 = 175181
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 291972
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 583945
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Until October 2019 family allowance has two bands, and the lower wage limit carries
            ' the higher amount: 4654 a child up to 90777, and 3280 up to 136443.
            Tabela_SF1_Limite = 90777
            Tabela_SF1 = 4654
            Tabela_SF2_Limite = 136443
            Tabela_SF2 = 3280

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno >= 2018 And wMes >= 1 Then
            Tabela_SM = 95400
            Tabela_Inss1 = 169372
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 282290
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 564580
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Two family-allowance bands for 2018: 4500 a child up to 87767, and 3171 up to
            ' 131918.
            Tabela_SF1_Limite = 87767
            Tabela_SF1 = 4500
            Tabela_SF2_Limite = 131918
            Tabela_SF2 = 3171

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno >= 2017 And wMes >= 1 Then
            Tabela_SM = 93700
            Tabela_Inss1 = 165938
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 276566
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 553131
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 85988
            Tabela_SF1 = 4409
            Tabela_SF2_Limite = 129243
            Tabela_SF2 = 3107

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf Not (wAno < 2016) Then
            Tabela_SM = 88000
            Tabela_Inss1 = 155694
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 259492
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 518982
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Two family-allowance bands for 2016: 4137 a child up to 80680, and 2916 up to
            ' 121264.
            Tabela_SF1_Limite = 80680
            Tabela_SF1 = 4137
            Tabela_SF2_Limite = 121264
            Tabela_SF2 = 2916

            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf (wAno >= 2015 And wMes >= 4) Or wAno > 2015 Then
            ' Minimum wage, contribution and family-allowance figures match January to March 2015.
            ' The two 2015 branches differ only in the income-tax table.
            Tabela_SM = 78800
            Tabela_Inss1 = 139912
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 233188
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 466375
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 72502
            Tabela_SF1 = 3718
            Tabela_SF2_Limite = 108972
            Tabela_SF2 = 2620

            ' From April 2015 the income-tax table with band 1 ending at 190398 starts, together
            ' with the dependent deduction of 18959. Both stay unchanged until April 2023.
            Tabela_IRRF1 = 190398
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 282665
            Tabela_IRRF_Ded2 = 14280
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 375105
            Tabela_IRRF_Ded3 = 35480
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 466468
            Tabela_IRRF_Ded4 = 63613
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 86936
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 18959
        ElseIf wAno >= 2015 And wMes >= 1 Then
            Tabela_SM = 78800
            Tabela_Inss1 = 139912
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 233188
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 466375
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 72502
            Tabela_SF1 = 3718
            Tabela_SF2_Limite = 108972
            Tabela_SF2 = 2620

            ' The income-tax table with band 1 ending at 178777 is shared by 2014 and the first
            ' quarter of 2015. Its deduction starts at 178777 × 7.5% ≈ 13408.
            Tabela_IRRF1 = 178777
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 267929
            Tabela_IRRF_Ded2 = 13408
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 357243
            Tabela_IRRF_Ded3 = 33503
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 446381
            Tabela_IRRF_Ded4 = 60296
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 82615
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 17971
        ElseIf wAno >= 2014 And wMes >= 1 Then
            Tabela_SM = 72400
            Tabela_Inss1 = 131707
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 219512
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 439024
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Two family-allowance bands for 2014: 3500 a child up to 68250, and 2466 up to
            ' 102581.
            Tabela_SF1_Limite = 68250
            Tabela_SF1 = 3500
            Tabela_SF2_Limite = 102581
            Tabela_SF2 = 2466

            Tabela_IRRF1 = 178777
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 267929
            Tabela_IRRF_Ded2 = 13408
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 357243
            Tabela_IRRF_Ded3 = 33503
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 446381
            Tabela_IRRF_Ded4 = 60296
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 82615
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 17971
        ElseIf wAno >= 2013 And wMes >= 1 Then
            Tabela_SM = 67800
            Tabela_Inss1 = 124770
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 207950
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 415900
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 64655
            Tabela_SF1 = 3316
            Tabela_SF2_Limite = 97178
            Tabela_SF2 = 2336

            ' 2013 income-tax table: band 1 is exempt up to 171078, and band 2's deduction is
            ' 171078 × 7.5% ≈ 12831.
            Tabela_IRRF1 = 171078
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 256391
            Tabela_IRRF_Ded2 = 12831
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 341859
            Tabela_IRRF_Ded3 = 32060
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 427159
            Tabela_IRRF_Ded4 = 57700
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 79058
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 17197
        ElseIf wAno >= 2012 And wMes >= 1 Then
            Tabela_SM = 62200
            Tabela_Inss1 = 117486
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 195810
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 391620
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 60880
            Tabela_SF1 = 3122
            Tabela_SF2_Limite = 91505
            Tabela_SF2 = 2200

            ' 2012 income-tax table: band 1 is exempt up to 163711, and 163711 × 7.5% ≈ 12278
            ' gives band 2's deduction.
            Tabela_IRRF1 = 163711
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 245350
            Tabela_IRRF_Ded2 = 12278
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 327138
            Tabela_IRRF_Ded3 = 30680
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 408765
            Tabela_IRRF_Ded4 = 55215
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 75653
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 16456
        ElseIf wAno >= 2011 And wMes >= 7 Then
            Tabela_SM = 54500
            If wAno = 2011 And wMes < 4 Then Tabela_SM = 54000
            ' The contribution limits here, 110752, 184587 and 369174, are slightly higher than
            ' those of January to June 2011. The family-allowance and income-tax figures match the
            ' March-to-June branch.
            Tabela_Inss1 = 110752
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 184587
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 369174
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 57391
            Tabela_SF1 = 2943
            Tabela_SF2_Limite = 86260
            Tabela_SF2 = 2074

            Tabela_IRRF1 = 156661
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 234785
            Tabela_IRRF_Ded2 = 11749
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 313050
            Tabela_IRRF_Ded3 = 29358
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 391163
            Tabela_IRRF_Ded4 = 52837
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 72395
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 15747
        ElseIf wAno >= 2011 And wMes >= 3 Then
            Tabela_SM = 54500
            ' Within this branch only March meets the test, so March keeps 54000 and April to June
            ' get 54500.
            If wAno = 2011 And wMes < 4 Then Tabela_SM = 54000
            ' The contribution limits are the same as January and February 2011. The family
            ' allowance and income tax match July onward.
            Tabela_Inss1 = 110690
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 184483
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 368966
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 57391
            Tabela_SF1 = 2943
            Tabela_SF2_Limite = 86260
            Tabela_SF2 = 2074

            Tabela_IRRF1 = 156661
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 234785
            Tabela_IRRF_Ded2 = 11749
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 313050
            Tabela_IRRF_Ded3 = 29358
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 391163
            Tabela_IRRF_Ded4 = 52837
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 72395
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 15747
        ElseIf wAno >= 2011 And wMes >= 1 Then
            Tabela_SM = 54500
            ' Here the year is always 2011 and the month 1 or 2, so the minimum wage always ends
            ' as 54000.
            If wAno = 2011 And wMes < 4 Then Tabela_SM = 54000
            Tabela_Inss1 = 110690
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 184483
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 368966
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Family allowance for January and February 2011 is a little lower than from March:
            ' 2941 up to 57358 and 2073 up to 86211, against 2943 and 2074.
            Tabela_SF1_Limite = 57358
            Tabela_SF1 = 2941
            Tabela_SF2_Limite = 86211
            Tabela_SF2 = 2073

            ' The income-tax table with band 1 ending at 149915 and a dependent deduction of 15069
            ' is shared with all of 2010. From March 2011 band 1 ends at 156661.
            Tabela_IRRF1 = 149915
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 224675
            Tabela_IRRF_Ded2 = 11243
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 299570
            Tabela_IRRF_Ded3 = 28094
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 374319
            Tabela_IRRF_Ded4 = 50562
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 69278
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 15069
        ElseIf wAno >= 2010 And wMes >= 6 Then
            Tabela_SM = 51000
            ' The contribution limits 104022, 173370 and 346740 apply from June 2010. January to
            ' May 2010 uses 102497, 170827 and 341654 with the same minimum wage.
            Tabela_Inss1 = 104022
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 173370
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 346740
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 53903
            Tabela_SF1 = 2764
            Tabela_SF2_Limite = 81018
            Tabela_SF2 = 1948

            Tabela_IRRF1 = 149915
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 224675
            Tabela_IRRF_Ded2 = 11243
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 299570
            Tabela_IRRF_Ded3 = 28094
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 374319
            Tabela_IRRF_Ded4 = 50562
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 69278
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 15069
        ElseIf wAno >= 2010 And wMes >= 1 Then
            Tabela_SM = 51000
            Tabela_Inss1 = 102497
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 170827
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 341654
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            ' Family allowance for January to May 2010: 2724 a child up to 53112, and 1919 up to
            ' 79830.
            Tabela_SF1_Limite = 53112
            Tabela_SF1 = 2724
            Tabela_SF2_Limite = 79830
            Tabela_SF2 = 1919

            Tabela_IRRF1 = 149915
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 224675
            Tabela_IRRF_Ded2 = 11243
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 299570
            Tabela_IRRF_Ded3 = 28094
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 374319
            Tabela_IRRF_Ded4 = 50562
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 69278
            Tabela_IRRF5Perc = 2750
            Tabela_IRRF_Dependente = 15069
        Else
            ' Every year before 2010 gets these figures, as does a month below 1 in 2010 to 2015.
            Tabela_SM = 46500
            ' The oldest set. It applies to any year before 2010 whatever the month, so a date far
            ' in the past gets these figures.
            Tabela_Inss1 = 96567
            Tabela_Inss1Perc = 800
            Tabela_Inss2 = 160945
            Tabela_Inss2Perc = 900
            Tabela_Inss3 = 321890
            Tabela_Inss3Perc = 1100
            Tabela_Inss4 = 0
            Tabela_Inss4Perc = 0
            Tabela_Inss5 = 0
            Tabela_Inss5Perc = 0
            Tabela_Inss6 = 0
            Tabela_Inss6Perc = 0

            Tabela_SF1_Limite = 50040
            Tabela_SF1 = 2566
            Tabela_SF2_Limite = 75212
            Tabela_SF2 = 1808

            ' The deductions follow the usual rule: 143459 × 7.5% ≈ 10759, 10759 + 215000 × 7.5% =
            ' 26884, 26884 + 286670 × 7.5% ≈ 48384, 48384 + 358200 × 5% = 66294. For example, a
            ' base of 250000 gives 250000 × 15% − 26884 = 10616.
            Tabela_IRRF1 = 143459
            Tabela_IRRF_Ded1 = 0
            Tabela_IRRF1Perc = 0
            Tabela_IRRF2 = 215000
            Tabela_IRRF_Ded2 = 10759
            Tabela_IRRF2Perc = 750
            Tabela_IRRF3 = 286670
            Tabela_IRRF_Ded3 = 26884
            Tabela_IRRF3Perc = 1500
            Tabela_IRRF4 = 358200
            Tabela_IRRF_Ded4 = 48384
            Tabela_IRRF4Perc = 2250
            Tabela_IRRF5 = 999999999
            Tabela_IRRF_Ded5 = 66294
            Tabela_IRRF5Perc = 2750
            ' The deduction per dependent for this oldest set is 14420.
            Tabela_IRRF_Dependente = 14420
        End If


        ' Lowers the counter raised on entry. There is no early exit in between, so the two steps
        ' always pair.
        ELLocal = ELLocal - 1

        ' Only a counter already negative on entry can end below zero here, and it is reset to 0.
        If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
