' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' The SubSonicService section of the host's .config: a list of providers, each with a name and the
' name of the connection string it uses.
Imports System.Configuration

Namespace Global.SubSonic

    Public Class SubSonicSection
        Inherits ConfigurationSection

        <ConfigurationProperty("defaultProvider")>
        Public Property DefaultProvider As String
            Get
                Return CStr(Me("defaultProvider"))
            End Get
            Set(value As String)
                Me("defaultProvider") = value
            End Set
        End Property

        <ConfigurationProperty("providers")>
        Public ReadOnly Property Providers As ProviderElementCollection
            Get
                Return CType(Me("providers"), ProviderElementCollection)
            End Get
        End Property

        Protected Overrides Function OnDeserializeUnrecognizedAttribute(name As String, value As String) As Boolean
            Return True
        End Function
    End Class

    Public Class ProviderElement
        Inherits ConfigurationElement

        <ConfigurationProperty("name", IsRequired:=True, IsKey:=True)>
        Public ReadOnly Property Name As String
            Get
                Return CStr(Me("name"))
            End Get
        End Property

        <ConfigurationProperty("connectionStringName")>
        Public ReadOnly Property ConnectionStringName As String
            Get
                Return CStr(Me("connectionStringName"))
            End Get
        End Property

        ' Other attributes a site's section may carry (type, generatedNamespace, ...) are accepted.
        Protected Overrides Function OnDeserializeUnrecognizedAttribute(name As String, value As String) As Boolean
            Return True
        End Function
    End Class

    <ConfigurationCollection(GetType(ProviderElement))>
    Public Class ProviderElementCollection
        Inherits ConfigurationElementCollection

        Protected Overrides Function CreateNewElement() As ConfigurationElement
            Return New ProviderElement()
        End Function

        Protected Overrides Function GetElementKey(element As ConfigurationElement) As Object
            Return CType(element, ProviderElement).Name
        End Function
    End Class

End Namespace
