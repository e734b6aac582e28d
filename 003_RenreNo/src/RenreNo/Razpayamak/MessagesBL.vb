Namespace RenreNo.Razpayamak

    ' The message type of getMessages, a BaseBL the contract names through XmlInclude. Nothing in the
    ' program reads its fields, so it carries none of its own.
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class MessagesBL
        Inherits BaseBL
    End Class
End Namespace
