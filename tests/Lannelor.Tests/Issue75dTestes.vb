''' <summary>
''' Issue 75 (RAIS's arrival year): a foreigner's RAIS record carries the year of his arrival
''' (tabreg 1/223). Part of EventuaisParte2Testes.
''' </summary>
Partial Public Class EventuaisParte2Testes

    ' 2-Z-2-1 with BRUNO of nationality 21, arrived 01/02/2020 (his 1/223 by the foreigner's
    ' writer): positions 95-100 of his record read 212020; ANA's (10) keep the year blank.
    <Fact>
    Public Sub RAIS_com_ano_de_chegada_do_estrangeiro()
        Gravar("UPDATE tabcad SET nacionalidade = CASE registro WHEN 2 THEN 21 ELSE 10 END", "tabcad", "FOLHAnnn")
        Declara.Acesso_TabCAD = 2
        Declara.FrmEstrangx.lblNacion2.Text = "063 - ARGENTINA"
        Declara.FrmEstrangx.lblCondEntrada2.Text = "4 - BENEFICIADO PELO ACORDO ENTRE PAISES DO MERCOSUL"
        Declara.FrmEstrangx.txtDataChegada.Text = "01/02/2020"
        Call SR_EvitaDUP.EvitaDUP_TabREG_Grava_Estrangeiro()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_RotinasAnuais_RAIS_Gravacao.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = IO.File.ReadAllLines("C:\Lannelor\RAIS\RAIS_11222333000181_2024.TXT")
        Assert.Equal("212020", wLinhas.Single(Function(l) l.Contains("BRUNO LIMA")).Substring(94, 6))
        Assert.Equal("10    ", wLinhas.Single(Function(l) l.Contains("ANA SOUZA")).Substring(94, 6))
        Fechar_Telas()
    End Sub
End Class
