' Declares an empty control class visible only inside its own assembly.
Namespace A
Friend Class UserControl1

End Class
End Namespace
