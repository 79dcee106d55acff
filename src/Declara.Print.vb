Partial Module Declara

    ' ---------------------------------------------------------------------------------------
    ' Cabeçalho das Listagens: Nova_Linha escreve Cabec1, Cabec2 e Cabec3 no topo de cada
    ' página enquanto Cabec0 = 1. "*" em Cabec2 ou Cabec3 significa linha NÃO impressa.
    ' ---------------------------------------------------------------------------------------
    Public Cabec2 As String = "*"
    Public Cabec3 As String = "*"

    ' ---------------------------------------------------------------------------------------
    ' Desenho posicionado da página (em 1/100 de polegada, unidade do PrintDocument).
    ' Cada contador é o último elemento preenchido da sua matriz:
    '   mPrtLineXY(Print_LINE, 1..4)  = x1, y1, x2, y2 de uma linha
    '   mRetangulos(Print_RET, 1..4)  = x, y, largura, altura de um retângulo
    '   mPrtXY(Print_TXT, 1..2)       = x, y de um texto; mPrtTexto/mPrtColor/mPrtFonteTAM/
    '   mPrtSentido ("H" ou "V") e mPrtTranslacao(Print_TXT, 1..2) = ponto de giro do texto "V"
    ' ---------------------------------------------------------------------------------------
    Public Print_LINE As Integer
    Public Print_TXT As Integer
    Public Print_RET As Integer

    Public mPrtLineXY(500, 4) As Integer
    Public mRetangulos(500, 4) As Integer
    Public mPrtXY(2000, 2) As Integer
    Public mPrtTexto(2000) As String
    Public mPrtColor(2000) As String
    Public mPrtFonteTAM(2000) As Short
    Public mPrtSentido(2000) As String
    Public mPrtTranslacao(2000, 2) As Integer

    ' Último dia de cada mês (1 a 12) do ano passado a Verifica_UltimoDia_Cada_Mes.
    Public UltimoDiaMes(12) As Short

    ' Linha extra mostrada por MSGBOX_ROTINA na mensagem 0050.
    Public Msg_Aviso As String = ""

    ' 1 quando C:\LANNELOR\AnoMes.TXT já foi lido por Preenche_LBLFOLHA.
    Public MesAno_Lido As Short

End Module
