' Holds one payment record: type, unsigned amount, RRN, account and Pan, as plain public fields.
#Region " Imports "

Imports App.DatabaseConfig.DatabaseSettingsLoader
Imports System.ServiceProcess

#End Region

Namespace AldaNix

Public Class Payment
    Public TypeID As Integer
    Public Amount As ULong
    Public RRN As String
    Public AccountID As Integer
    Public Pan As String
End Class

End Namespace
