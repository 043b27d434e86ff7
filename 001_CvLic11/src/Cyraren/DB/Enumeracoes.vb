Namespace Cyraren.DB

    ''' <summary>
    ''' There are no explicit values, so SQLServer is 0 and SQLMSDE is 1.
    ''' </summary>
    Public Enum CyrarenEngineSQL
        SQLServer
        SQLMSDE
    End Enum

    Public Enum CyrarenMoedas
        Euros
    End Enum

    ''' <summary>
    ''' Values are Short. They count up from Contabilidade = 1, so GestaoComercial, the one Registar
    ''' uses, is 3.
    ''' </summary>
    Public Enum Cyraren_AppID As Short
        Contabilidade = 1
        Assistencia
        GestaoComercial
        GestaoProducao
        ToqueSeguro
        POSSeguro
        RecolhaTempos
        ClienteEnc
        Tesouraria
        Salarios
        Condominios
        Imobilizado
        CNA
        VendedorEnc
        PDA
        Documental
    End Enum

    Public Enum CyrarenTipoLicenca
        Provisoria
        Definitiva
        Subscricao
    End Enum

End Namespace
