''' <summary>
''' Declares the fixed-width layout of one NIS record, made of thirteen VBFixedString fields that
''' total 282 characters, and one module-wide instance of it.
''' </summary>
Module Declara_NIS

    ''' <summary>
    ''' The only instance declared here, public to the whole project, so one routine can fill it and
    ''' another can read it.
    ''' </summary>
    Public NisReg As TypeNIS

    Structure TypeNIS
        <VBFixedString(11)> Public NumSeq As String '001
        <VBFixedString(18)> Public CodigoOrigem As String
        <VBFixedString(11)> Public NIS As String
        <VBFixedString(2)> Public TipoReg As String
        <VBFixedString(3)> Public SeqLogico As String
        <VBFixedString(4)> Public CampoCodigo As String
        <VBFixedString(2)> Public CampoSeq As String
        <VBFixedString(2)> Public CampoFlag As String
        <VBFixedString(180)> Public CampoConteudo As String 'montado com Memo
        <VBFixedString(32)> Public EspacoCaixa As String
        <VBFixedString(11)> Public NISativo As String
        <VBFixedString(4)> Public Retorno As String
        <VBFixedString(2)> Public Final As String
    End Structure

End Module
