' Clientes dos web services do eSocial (referências de serviço do projeto): envio e consulta de lotes
' de eventos, cada um um ClientBase sobre o contrato que SR_eS_Transmissao usa. O endereço é o que o
' código escolhe (produção ou produção restrita); a chave eSocial_Servidor do app.config, quando
' existe, leva a mesma chamada ao servidor local que faz as vezes do governo (stubs/esocial).

Namespace sr_eSocial_producao

    <System.ServiceModel.ServiceContract(Namespace:="http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/v1_1_0", ConfigurationName:="sr_eSocial_producao.ServicoEnviarLoteEventos")>
    Public Interface ServicoEnviarLoteEventos
        <System.ServiceModel.OperationContract(Action:="http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/v1_1_0/ServicoEnviarLoteEventos/EnviarLoteEventos", ReplyAction:="http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/v1_1_0/ServicoEnviarLoteEventos/EnviarLoteEventosResponse")>
        Function EnviarLoteEventos(ByVal loteEventos As System.Xml.Linq.XElement) As System.Xml.Linq.XElement
    End Interface

    Public Class ServicoEnviarLoteEventosClient
        Inherits System.ServiceModel.ClientBase(Of ServicoEnviarLoteEventos)
        Implements ServicoEnviarLoteEventos

        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, SR_eS_Transmissao.eSocial_Endereco_Servidor(remoteAddress))
        End Sub

        Public Function EnviarLoteEventos(ByVal loteEventos As System.Xml.Linq.XElement) As System.Xml.Linq.XElement Implements ServicoEnviarLoteEventos.EnviarLoteEventos
            Return MyBase.Channel.EnviarLoteEventos(loteEventos)
        End Function
    End Class

End Namespace

Namespace eSocial_Consulta_v2

    <System.ServiceModel.ServiceContract(Namespace:="http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/consulta/retornoProcessamento/v1_1_0", ConfigurationName:="eSocial_Consulta_v2.ServicoConsultarLoteEventos")>
    Public Interface ServicoConsultarLoteEventos
        <System.ServiceModel.OperationContract(Action:="http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/consulta/retornoProcessamento/v1_1_0/ServicoConsultarLoteEventos/ConsultarLoteEventos", ReplyAction:="http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/consulta/retornoProcessamento/v1_1_0/ServicoConsultarLoteEventos/ConsultarLoteEventosResponse")>
        Function ConsultarLoteEventos(ByVal consulta As System.Xml.Linq.XElement) As System.Xml.Linq.XElement
    End Interface

    Public Class ServicoConsultarLoteEventosClient
        Inherits System.ServiceModel.ClientBase(Of ServicoConsultarLoteEventos)
        Implements ServicoConsultarLoteEventos

        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, SR_eS_Transmissao.eSocial_Endereco_Servidor(remoteAddress))
        End Sub

        Public Function ConsultarLoteEventos(ByVal consulta As System.Xml.Linq.XElement) As System.Xml.Linq.XElement Implements ServicoConsultarLoteEventos.ConsultarLoteEventos
            Return MyBase.Channel.ConsultarLoteEventos(consulta)
        End Function
    End Class

End Namespace

Partial Module SR_eS_Transmissao

    ''' <summary>
    ''' O endereço do web service. Com a chave eSocial_Servidor no app.config (por exemplo
    ''' "https://localhost:8443/"), a chamada vai a esse servidor, com o host e o caminho escolhidos
    ''' pelo código no caminho: https://localhost:8443/webservices.envio.esocial.gov.br/servicos/...
    ''' </summary>
    Friend Function eSocial_Endereco_Servidor(ByVal wEndereco As System.ServiceModel.EndpointAddress) As System.ServiceModel.EndpointAddress
        Dim wServidor As String = System.Configuration.ConfigurationManager.AppSettings("eSocial_Servidor")
        If wServidor Is Nothing OrElse Trim(wServidor) = "" Then Return wEndereco
        Dim wUri As Uri = wEndereco.Uri
        Return New System.ServiceModel.EndpointAddress(RTrim(wServidor).TrimEnd("/"c) & "/" & wUri.Host & wUri.AbsolutePath)
    End Function

End Module
