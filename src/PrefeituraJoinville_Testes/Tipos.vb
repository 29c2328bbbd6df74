Option Strict Off
Option Explicit On

Namespace PrefeituraJoinville_Testes
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Partial Public Class Prestador
        
        ''' <summary>
        ''' Same members as the Prestador in PrefeituraJoinville, but declared under a different XML
        ''' namespace. The two are separate CLR types and cannot be assigned to each other.
        ''' </summary>
        Private cpfCnpjField As CpfCnpj
        
        ''' <summary>
        ''' Stored as text, so leading zeros are kept when serialized.
        ''' </summary>
        Private inscricaoMunicipalField As String
        
        '''<remarks/>
        Public Property CpfCnpj() As CpfCnpj
            Get
                ' Returns the stored CpfCnpj object itself, so edits through it change this
                ' Prestador.
                Return Me.cpfCnpjField
            End Get
            Set
                ' No check on the assigned object, and Nothing removes the element from the
                ' output.
                Me.cpfCnpjField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InscricaoMunicipal() As String
            Get
                ' Returned exactly as set, because the serializer neither trims nor parses it.
                Return Me.inscricaoMunicipalField
            End Get
            Set
                ' Any string is accepted, and length or format rules are left to the receiving
                ' service.
                Me.inscricaoMunicipalField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Partial Public Class CpfCnpj
        
        ''' <summary>
        ''' The CNPJ kept as plain text, with no digit or punctuation check.
        ''' </summary>
        Private cnpjField As String
        
        '''<remarks/>
        Public Property Cnpj() As String
            Get
                Return Me.cnpjField
            End Get
            Set
                ' Nothing leaves Cnpj out when this CpfCnpj is serialized.
                Me.cnpjField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Partial Public Class IdentificacaoRps
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Partial Public Class InfNfse
        
        ''' <summary>
        ''' Numero is a string, so a value such as 000123 keeps its leading zeros.
        ''' </summary>
        Private numeroField As String
        
        '''<remarks/>
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                ' Any text is accepted, including an empty string, which is written as an empty
                ' element.
                Me.numeroField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Partial Public Class ConsultarLoteRpsResposta
        
        ''' <summary>
        ''' Nothing when the answer had no ListaNfse element, so callers test for Nothing before
        ''' looping.
        ''' </summary>
        Private listaNfseField As CompNfseTc()
        
        ''' <summary>
        ''' Nothing when no return messages came back. That is not the same case as an empty array.
        ''' </summary>
        Private listaMensagemRetornoField As MensagemRetorno()
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("CompNfse", IsNullable:=false)>  _
        Public Property ListaNfse() As CompNfseTc()
            Get
                ' Read and written as a ListaNfse wrapper with one CompNfse child per item.
                ' IsNullable False means Nothing items carry no xsi:nil marker.
                Return Me.listaNfseField
            End Get
            Set
                Me.listaNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListaMensagemRetorno() As MensagemRetorno()
            Get
                ' Without an attribute, each item's element name is the type name,
                ' MensagemRetorno, inside the ListaMensagemRetorno wrapper.
                Return Me.listaMensagemRetornoField
            End Get
            Set
                ' Assigning Nothing leaves the whole wrapper out when the object is serialized.
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Partial Public Class CancelarNfseResposta
        
        ''' <summary>
        ''' Nullable, so an answer with no date is distinguishable from a date value.
        ''' </summary>
        Private dataHoraField As System.Nullable(Of Date)
        
        Private listaMensagemRetornoField As MensagemRetorno()
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataHora() As System.Nullable(Of Date)
            Get
                ' An element marked xsi:nil reads back as Nothing here, because the element is
                ' declared with IsNullable True.
                Return Me.dataHoraField
            End Get
            Set
                ' A date that is set is written as xs:dateTime text, and Nothing is written as a
                ' nil element, not dropped.
                Me.dataHoraField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListaMensagemRetorno() As MensagemRetorno()
            Get
                ' Gives back the array the serializer filled, so changing its items changes this
                ' response.
                Return Me.listaMensagemRetornoField
            End Get
            Set
                ' Replaces the whole array, and the old one is no longer referenced by this
                ' object.
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class
    
End Namespace
