Option Strict Off
Option Explicit On

Namespace LanriFen.Razpayamak

    ''' <summary>
    ''' One received message as getMessages returns it; the service's fields are read by nothing
    ''' here, so only the type the contract names is kept.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class MessagesBL
        Inherits BaseBL
    End Class

End Namespace
