' Defines enumerations exchanged with the SIGE3 web service, each marked for the XmlSerializer
' under the service's XML namespace. XmlSerializer writes and reads enum members by name, so each
' member name here must match the text on the wire exactly, including spelling and underscores; an
' unknown value in a reply makes deserialization fail. The numeric values are implicit, counting
' from 0 in declaration order, so they matter only to code that converts these enums to Integer.
Option Strict On
Option Explicit On


Namespace Sige3ws36
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum AccessTypes
        
        Entrada
        
        Saida
        
        Indefinido
        
        Identificacao
        
        Touggle
        
        Nao_Entrou
        
        Nao_saiu
        
        Falta
    End Enum
    
    ''' <summary>
    ''' Seleccionar is declared first, so it is also the value 0 that an unset ContaTipos field
    ''' holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ContaTipos
        
        Seleccionar
        
        Normal
        
        Subsidiada
        
        Artigos_de_apoio
        
        Livros
        
        SMS
        
        AutoConsumo
        
        Suplementos
        
        VisitasEstudo
        
        SIGA
    End Enum
    
    ''' <summary>
    ''' Domingo is 0 and Sabado 6, the same order as System.DayOfWeek, but the two types are
    ''' distinct and need an explicit conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum DiasSemana
        
        Domingo
        
        Segunda
        
        Terca
        
        Quarta
        
        Quinta
        
        Sexta
        
        Sabado
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum DocumentoLinhaTipos
        
        Normal
        
        Texto
        
        Valor
        
        Contabilidade
        
        Encomenda
        
        Entrada
        
        DescontoFinanceiro
        
        Adiantamento
        
        Retencao
        
        Carregamento
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ProdutoIOTipo
        
        Entrada
        
        Saida
        
        RegularizacaoEntrada
        
        RegularizacaoSaida
        
        Devolucao
        
        CorreccaoStock
        
        DevolucaoAFornecedor
        
        StockInicial
    End Enum
    
    ''' <summary>
    ''' Here Seleccionar is declared last, so an unset ProdutoTipos field defaults to Produto, value
    ''' 0, rather than Seleccionar.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ProdutoTipos
        
        Produto
        
        Servico
        
        Refeicao
        
        Prolongamento
        
        Prolongamento_Avulso
        
        Bus_Ticket
        
        Bus_Passe
        
        Bilhete
        
        Transportes
        
        Parque_PrePago
        
        Parque_PosPago
        
        Outros
        
        Comparticipacoes
        
        MateriaPrima
        
        AluguerEspacosAcessoPontual
        
        ProdutoConfecaoRefeicao
        
        Seleccionar
    End Enum
    
End Namespace
