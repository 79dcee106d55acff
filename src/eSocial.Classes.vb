''' <summary>
''' Um evento de remessa (arquivo Tipo=1) localizado por Funcao_XML_IDs_Obter e o que a resposta da
''' consulta (Tipo=5) diz dele.
''' </summary>
Public Class eSocial_Classe_ID
    Public fase As Integer
    Public status As Integer
    Public id As String = ""
    Public xml1_filename As String = ""
    Public xml5_filename As String = ""
    Public xml5_resposta As String = ""
    Public xml5x_resposta As String = ""
    Public dhRecepcao As String = ""
    Public protocolo As String = ""
    Public retorno_evento As String = ""
    Public recibo As String = ""
    Public ocorrencias As String = ""
    Public catch_error As String = ""
End Class

''' <summary>
''' Totais de um CPF nos retornos s1200, s1210 e s2299 de um mês (Funcao_CPF_Valores_Obter).
''' </summary>
Public Class eSocial_Classe_cpf_totais
    Public cpf As String = ""
    Public matricula As String = ""
    Public perApur As String = ""
    Public ano As Integer
    Public Recibo_1200 As String = ""
    Public Protocolo_1200 As String = ""
    Public Recibo_1210 As String = ""
    Public Protocolo_1210 As String = ""
    Public Recibo_1299 As String = ""
    Public Protocolo_1299 As String = ""
    Public Id_1200 As String = ""
    Public Id_1210 As String = ""
    Public Id_1299 As String = ""
    Public File1200Name As String = ""
    Public File1210Name As String = ""
    Public File2299Name As String = ""
    Public valores As New Collection
End Class

''' <summary>
''' Um valor (base ou imposto) de um CPF lido de um retorno do eSocial.
''' </summary>
Public Class eSocial_Classe_cpf_valor
    Public TIPO As String = ""
    Public tpValor As String = ""
    Public valor As String = ""
    Public ind13 As String = ""
    Public lote As Integer
    Public etapa As Integer
End Class
