' Declares a serializable XML type derived from WSBase with no members of its own; its XmlInclude
' attribute lets serialization accept WSRefeicao instances wherever this type is expected.
Option Strict On
Option Explicit On


Namespace Sige3ws36
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRefeicao))>  _
    Public Class EntityWrapperOfIRefeicao
        Inherits WSBase
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
End Namespace
