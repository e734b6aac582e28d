' Appends an exception's details to a log file in the application folder and can also show them in
' a right-to-left message box. The file and line shown come from the exception's stack trace. The
' log is renamed with a timestamp once it exceeds 10,000,000 bytes, so later entries start a new
' file. Errors raised while logging are shown in a message box and are not passed to the caller.
Namespace Runtime
Module ErrorLogger
    Public LogFileName As String

    Public Sub LogException(e As Exception, Optional FlagShowMsg As Boolean = False)
        Dim ShowAllInMsg As Boolean = False
        Dim SourceStr As String
        Dim ErrorTrace As New StackTrace(e, True)
        Dim FileName = ""
        Dim LineNumber = ""
        Dim LineNumberStr As String
        Dim Msg As String = ""

        If ErrorTrace.FrameCount > 0 Then
            Dim sf As StackFrame = ErrorTrace.GetFrame(0)
            LineNumber = sf.GetFileLineNumber()
            Dim Stack As New Diagnostics.StackTrace(e, True)
            ' When frame 0 has no line number, the loop leaves FileName and LineNumber holding the
            ' last frame's values. Otherwise FileName stays empty and only the line is reported.
            If LineNumber Is Nothing OrElse LineNumber = 0 Then
                LineNumberStr = Stack.ToString()
                If IsNumeric(LineNumberStr) = False Then LineNumberStr = ""
                For i As Integer = 0 To Stack.FrameCount - 1
                    LineNumber = Stack.GetFrame(i).GetFileLineNumber()
                    FileName = Stack.GetFrame(i).GetFileName()
                Next
            End If
            Dim FileNameStrMsg As String = If(FileName = "", "",
                                              "File : " & vbCrLf & FileName & vbCrLf)
            ' A line number of 0 falls back to LineNumberStr, which is empty unless the whole
            ' trace text is numeric.
            Dim LineNumberStrMsg As String = If(LineNumber <> 0, "Line : " & vbCrLf & LineNumber & vbCrLf, LineNumberStr)

            Msg = FileNameStrMsg & LineNumberStrMsg
        End If
        If e.Source IsNot Nothing Then
            SourceStr = Msg & e.Source & vbCrLf & SourceStr
        End If
        Try
            Dim StrFileName As String = My.Application.Info.DirectoryPath & "/_Log.txt"
            If IO.File.Exists(StrFileName) AndAlso IO.File.ReadAllBytes(StrFileName).Length > 10000000 Then
                Rename(StrFileName, StrFileName & "_" & Date.Now.ToString("yyyyMMdd_HHmmss") & "_BACKUP.txt")
            End If
            Using FS As New IO.FileStream(StrFileName, IO.FileMode.Append)
                Using SW As New IO.StreamWriter(FS, System.Text.Encoding.UTF8)
                    ' Each entry holds the timestamp, the source (or "System Data"), the message,
                    ' the file and the line, each on its own line. WriteLine adds a blank
                    ' separator.
                    Dim Str As String = Date.Now() & vbCrLf & If(e.Source Is Nothing, "System Data", e.Source) & vbCrLf &
                                        e.Message & vbCrLf & FileName & vbCrLf & LineNumber & vbCrLf
                    SW.WriteLine(Str)
                End Using
            End Using
            If FlagShowMsg Then
                MsgBox(If(ShowAllInMsg, SourceStr, Msg & SourceStr), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Errors")
            End If
        Catch ex As Exception
            ' Catching here keeps a logging failure from raising a second exception inside the
            ' caller's handler.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Errors")
        End Try

    End Sub

End Module
End Namespace
