' Extends the partial form class with a nested LoginRoll enumeration of three values: Admin, SEP
' and TELBEBEX.
Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    Enum LoginRoll
        Admin
        SEP
        TELBEBEX
    End Enum

End Class
