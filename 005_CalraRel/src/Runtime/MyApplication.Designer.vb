Option Strict On
Option Explicit On


Namespace Runtime
Partial Friend Class MyApplication
    Inherits Global.Microsoft.VisualBasic.ApplicationServices.ApplicationBase

End Class
End Namespace
