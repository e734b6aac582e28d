' Defines two enumerations in the partial General module, one for an interview's progress and one
' for its kind.
Imports System.Data.SqlClient
Imports System.Windows.Controls.Button
Imports System.Windows.Media.Animation
Imports System.Drawing.Printing
Imports System.Media
Imports KICCCPCPOSDLLTotal
Imports Newtonsoft.Json
Imports OnBarcode.Barcode

Namespace A
Partial Module General

#Region "Defines"

    ''' <summary>
    ''' None is zero, so an unassigned status field reads as None.
    ''' </summary>
    Public Enum InterviewStatus
        None
        Requested
        Scheduled
        Done
        Cancelled
    End Enum
    ''' <summary>
    ''' Numbering starts at one, so zero, an unassigned field's default, matches no member.
    ''' </summary>
    Public Enum InterviewKind
        Normal = 1
        Urgent
        Special
        Online
    End Enum
#End Region

End Module
End Namespace
