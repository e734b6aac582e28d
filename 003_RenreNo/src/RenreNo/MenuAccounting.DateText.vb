' Normalizes numeric date parts by reformatting each string element through an integer, then
' joining them with a separator from LText.
Imports Newtonsoft.Json
Imports TaxCollectData.Library

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form


    Function SetDateStr(ByVal str As String()) As String
#Disable Warning BC42016 ' 変換は暗黙に行われています。
        Dim intStr(str.Length - 1) As Integer
#Enable Warning BC42016 ' 変換は暗黙に行われています。
        For j = 0 To str.Length - 1
            ' Writes back into the caller's array, so the caller sees the reformatted parts; CInt
            ' throws on a non-numeric element.
            str(j) = CInt(str(j)).ToString(LText(8171))
        Next

        SetDateStr = Join(str, LText(3485))
    End Function


End Class
End Namespace
