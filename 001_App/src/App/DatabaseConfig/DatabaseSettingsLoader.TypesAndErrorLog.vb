' Declares the module's shared data shapes (version numbers, record structures and numbered enums)
' and two routines that save data and record errors. SaveTable writes a DataTable's pending
' changes back to the database table of the same name. It reports failure through the module's
' ErrorMessage instead of throwing. LogException picks a dialog style and user message from the
' exception text and finds the first stack frame that has line information. It then appends an
' entry to error.txt beside the executable, rotating that file once it grows large. The log reads
' MajorVersion and MinorVersion, which stay 0 unless they are assigned first.
Imports System.Text
Imports System.IO
Imports System.Drawing

Namespace App.DatabaseConfig
Partial Module DatabaseSettingsLoader

    ''' <summary>
    ''' These version numbers are stamped on each log entry and used in the rotated log file name;
    ''' both are 0 until assigned.
    ''' </summary>
    Public MajorVersion As Integer
    Public MinorVersion As Integer

    Public Structure ItemRecord
        Public Id As Integer
        Public Name As String
        Public Count As Integer
    End Structure

    Enum ReportMode
        Summary = 1
        Detailed = 2
    End Enum

    Enum StatusCode
        Pending = 1
        Running = 2
        Paused = 3
        Completed = 4
        Failed = 5
        Cancelled = 6
    End Enum

    Public Structure ScheduleRecord
        Public Id As Integer
        Public Name As String
        Public Priority As Integer
        Public Days() As Integer
        Public Hours() As Integer
        Public Minutes() As Integer
        Public Weekdays() As Integer
        Public IsEnabled As Boolean
    End Structure

    ''' <summary>
    ''' This is the root of a nested report shape: Sections holds ReportSection values, and each of
    ''' those carries SectionTag, SectionItem and SectionNote collections.
    ''' </summary>
    Public Structure ReportHeader
        Public Version As Integer
        Public Title As String
        Public Author As String
        Public Subject As String
        Public Location As String
        Public Category As String
        Public IsPublished As Boolean
        Public Keywords As String
        Public Notes As String
        Public Pages As Integer
        Public Width As Integer
        Public Height As Integer
        Public Sections() As ReportSection
    End Structure

    Enum ToggleState
        [Off] = 0
        [On] = 1
    End Enum

    Public Structure FlaggedItem
        Public Id As Integer
        Public Name As String
        Public IsFlagged As Boolean
    End Structure

    Public Structure CustomerDetails
        Public FirstName As String
        Public LastName As String
        Public Email As String
        Public Phone As String
        Public Street As String
        Public City As String
        Public Region As String
        Public PostalCode As String
        Public Country As String
        Public CreatedOn As Date
        Public LoyaltyPoints As Integer
        Public Remarks As String
        Public Rank As Integer
    End Structure

    Enum ExportFormat
        Csv = 1
        Excel = 2
    End Enum

    ''' <summary>
    ''' Copying this structure copies its scalar fields, but the arrays, lists and Image references
    ''' stay shared between the copies, so editing Tags or Packages through one copy shows through
    ''' the other.
    ''' </summary>
    Public Structure ProjectRecord
        Public Id As Integer
        Public Codes() As Integer
        Public Title As String
        Public Name As String
        Public Description As String
        Public Owner As String
        Public Size As ULong
        Public Capacity As ULong
        Public Price As Decimal
        Public Quantity As Integer
        Public Rank As Integer
        Public Year As Integer
        Public Month As Integer
        Public Region As String
        Public IsActive As Boolean
        Public IsVisible As Boolean
        Public IsFeatured As Boolean
        Public Position As Integer
        Public Tags As List(Of SectionTag)
        Public Comment As String
        Public Reference As String
        Public Items As List(Of SectionItem)
        Public Order As Integer
        Public Revision As Integer
        Public Code As String
        Public IsPublished As Boolean
        Public IsArchived As Boolean
        Public ContactEmail As String
        Public ContactPhone As String
        Public Website As String
        Public Score As Integer
        Public Rating As Integer
        Public Sequence As Integer
        Public Column As Integer
        Public Cover As Image
        Public Logo As Image
        Public Banner As Image
        Public Packages() As PackageRecord
        Public Archives() As PackageRecord
        Public Flags As Integer
        Public Level As Integer
        Public [Step] As Short
        Public Phase As Short
        Public Bank As Short
        Public Slot As Short
        Public IsLocked As Boolean
    End Structure

    Enum AccessMode
        No = 0
        Yes = 1
    End Enum

    Public Structure AuditEntry
        Public Id As Integer
        Public Title As String
        Public Revision As Integer
        Public IsApproved As Boolean
        Public IsLocked As Boolean
        Public Reason As String
        Public Level As Integer
        Public Sequence As Integer
    End Structure

    Public Structure LinkRecord
        Public Name As String
        Public Code As Integer
        Public Id As Integer
        Public IsActive As Boolean
    End Structure

    Public Structure InvoiceLine
        Public Id As Integer
        Public Title As String
        Public Amount As Decimal
        Public IsPaid As Boolean
    End Structure

    Enum RetryPolicy
        Never = 0
        Once = 1
        Always = 2
    End Enum

    Enum Visibility
        Visible = 1
        Hidden = 2
    End Enum

    Enum ImportStage
        Queued = 1
        Validated = 2
        Loaded = 3
        Archived = 4
    End Enum

    Public Structure FileEntry
        Public Id As Integer
        Public Name As String
        Public Size As ULong
    End Structure

    Public Structure SectionItem
        Public Id As Integer
        Public Name As String
        Public Revision As Integer
        Public Code As String
        Public Order As Integer
    End Structure

    Enum Severity
        Info = 1
        Warning = 2
        [Error] = 3
        Critical = 4
    End Enum

    Public Structure RangeRecord
        Public Index As Integer
        Public Name As String
        Public Size As ULong
        Public MinValue As Decimal
        Public MaxValue As Decimal
        Public Revision As Integer
        Public Rank As Integer
        Public Count As Integer
    End Structure

    Enum Outcome
        Success = 0
        Failure = 1
    End Enum

    Public Structure ItemToggle
        Public Id As Integer
        Public Name As String
        Public IsEnabled As Boolean
    End Structure

    Public Structure ReportSection
        Public Index As Integer
        Public Depth As Integer
        Public Name As String
        Public Size As ULong
        Public Weight As Decimal
        Public Scale As Decimal
        Public Tags() As SectionTag
        Public Items() As SectionItem
        Public TagList As List(Of SectionTag)
        Public Summary As String
        Public PageCount As Integer
        Public IsHidden As Boolean
        Public Order As Integer
        Public Revision As Integer
        Public Total As Decimal
        Public Column As Integer
        Public Row As Integer
        Public Level As Integer
        Public Notes As List(Of SectionNote)
        Public IsLocked As Boolean
        Public Flags As Integer
    End Structure

    Public Structure SectionTag
        Public Id As Integer
        Public Name As String
        Public Value As Integer
        Public Flag As Integer
    End Structure

    Public Structure FileRef
        Public Id As Integer
        Public Title As String
        Public IsActive As Boolean
        Public Path As String
    End Structure

    Public Structure CropRegion
        Public Id As Integer
        Public Name As String
        Public IsActive As Boolean
        Public Width As Integer
        Public Height As Integer
    End Structure

    Public Structure MediaRecord
        Public Code As UShort
        Public Ticks As Long
        Public Title As String
        Public Author As String
        Public Path As String
        Public Url As String
        Public Tag As String
        ''' <summary>
        ''' Mode reuses ToggleState, so it is either Off (0) or On (1), and a new MediaRecord starts
        ''' as Off.
        ''' </summary>
        Public Mode As ToggleState
    End Structure

    Public Structure SectionNote
        Public Index As Integer
        Public Name As String
        Public Id As Integer
    End Structure

    Enum Alignment
        Left = 0
        Right = 1
    End Enum

    Enum Mode
        Manual = 1
        Automatic = 2
    End Enum

    ''' <summary>
    ''' The values are not consecutive: 1 and 2 have no member, so casting the integer 2 gives an
    ''' unnamed value.
    ''' </summary>
    Enum BorderStyle
        Idle = 0
        Pending = 3
        Done = 4
    End Enum

    Public Structure VersionRecord
        Public Id As Integer
        Public Name As String
        Public Major As Integer
        Public Minor As Integer
        Public Build As Integer
    End Structure

    Public Structure StyleRecord
        Public Id As Integer
        Public Name As String
        Public IsActive As Boolean
        Public Caption As String
        Public Rank As Integer
        Public Color As Color
        Public Bytes As ULong
        Public Column As Integer
        Public Thumbnail As Image
        Public Padding As Integer
    End Structure

    Enum Quality
        Low = 1
        Medium = 2
        High = 3
    End Enum

    Enum Frequency
        Never = 0
        Daily = 1
        Weekly = 2
        Monthly = 3
        Quarterly = 4
        Yearly = 5
        Hourly = 6
        Custom = 7
    End Enum

    Enum Compression2
        None = 0
        Fast = 1
        Normal = 2
        Maximum = 3
    End Enum

    ''' <summary>
    ''' Files holds FileEntry values and is Nothing in a new PackageRecord until an array is
    ''' assigned.
    ''' </summary>
    Public Structure PackageRecord
        Public Id As Integer
        Public Name As String
        Public IsEncrypted As Boolean
        Public Version As Integer
        Public Files() As FileEntry
    End Structure

    Public Structure ChunkRecord
        Public Index As Integer
        Public Size As ULong
        Public Level As Short
        Public Code As String
    End Structure

    Enum Operation
        Create = 0
        Read = 1
        Update = 2
        Delete = 3
        Rename = 4
        Move = 5
    End Enum

#Region "Functions"

    ''' <summary>
    ''' Converts a string to its UTF-8 bytes
    ''' </summary>
    ''' <param name="text">Source string</param>
    ''' <returns>UTF-8 encoded bytes</returns>
    Function ToUtf8Bytes(ByVal text As String) As Byte()
        ' GetBytes throws ArgumentNullException for Nothing, while an empty string gives an empty
        ' array, and no byte-order mark is added.
        Dim utf8 As New UTF8Encoding
        Return utf8.GetBytes(text)
    End Function

    ''' <summary>
    ''' Returns a boxed Boolean: True when the update completed, and False after ErrorMessage has
    ''' been set. Only rows whose RowState is Added, Modified or Deleted are sent.
    ''' </summary>
    Function SaveTable(ByVal table As DataTable, ByVal tableName As String, Optional ByVal countRows As Boolean = False) As Object
        Try
            Using oConnect As New SqlClient.SqlConnection(ConnectionString)
                Dim lCommand As New SqlClient.SqlCommand
                Dim lAdapter As SqlClient.SqlDataAdapter
                lCommand.Connection = oConnect
                lCommand.CommandType = CommandType.Text
                ' The name is wrapped in brackets with any closing bracket doubled, so Sales]2024
                ' becomes [Sales]]2024]. The adapter's SELECT gives the command builder the column
                ' schema.
                lAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM [" & Replace(tableName, "]", "]]") & "]", lCommand.Connection)
                lCommand.CommandType = CommandType.Text
                ' The builder derives INSERT, UPDATE and DELETE commands from that SELECT; updates
                ' and deletes need a primary key or unique column in the selected table.
                Dim commandBuilder As New SqlClient.SqlCommandBuilder(lAdapter)
                oConnect.Open()
                If countRows Then
                    Dim updatedRows = lAdapter.Update(table)
                Else
                    lAdapter.Update(table)
                End If
                oConnect.Close()
            End Using
            Return True
        Catch ex As Exception
            ' When the failure message contains one particular localized phrase, it is replaced
            ' with fixed step-by-step instructions for converting settings; any other failure
            ' passes its own message through unchanged.
            If ex.Message.Contains("в строке кода") Then
                ErrorMessage = "Для конвертации документов зайдите в программу 1ССоциальная сеть под пользователем Сеть и запустите меню Конфигуратор. Перейдите в закладку Конвертация, нажав на кнопку Старая настройка в ЗУП вы должны увидеть настройки, которые были до обновления. Нажмите на кнопе Конвертировать после конвертации настроек появится кнопка Конвертировать документы."
            Else
                ErrorMessage = ex.Message
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets DialogStyle and ErrorMessage for a caller to display, then appends a log entry. It
    ''' shows a dialog itself only when writing the log fails.
    ''' </summary>
    Sub LogException(ByVal sourceException As Exception)
        Dim lineNumber As Integer
        ' Two known communication failures map to the names of label options and get a critical,
        ' right-to-left dialog style. Every other exception keeps its raw message with an
        ' exclamation style.
        If sourceException.Message.Contains("Ошибка обмена с неуправляемым отделением") Then
            DialogStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
            ErrorMessage = SharedHelpers.LabelOption.Primary.ToString
        ElseIf sourceException.Message.Contains("Ошибка связи с внешним источником из-за отсутствия установленного для него подключения") Or _
                sourceException.Message.Contains("Удаленный сервер не отвечает из-за сбоя настройки сервера NAT") Then
            DialogStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
            ErrorMessage = SharedHelpers.LabelOption.Secondary.ToString
        Else
            DialogStyle = MsgBoxStyle.Exclamation
            ErrorMessage = sourceException.Message
        End If
        ' Passing True requests file and line information, which is present only when debugging
        ' symbols are available.
        Dim trace As New StackTrace(sourceException, True)
        Dim frame As New StackFrame()
        Dim fileName As String = ""
        ' The loop stops at the first frame with a line number above 0. If no frame has one, the
        ' loop ends with fileName from the last frame and lineNumber 0; with no frames at all,
        ' fileName stays empty.
        For i As Integer = 0 To trace.FrameCount - 1
            lineNumber = trace.GetFrame(i).GetFileLineNumber()
            fileName = trace.GetFrame(i).GetFileName()
            If (lineNumber > 0) Then
                frame = trace.GetFrame(i)
                Exit For
            End If
        Next

        'Сохраняем в файл ошибки
        Try
            Dim mFile As String = My.Application.Info.DirectoryPath + "\error.txt"

            ' Once the log passes 10,000,000 bytes it is renamed with the version as a suffix, so
            ' writing starts a new file. An earlier rotated file with the same name is replaced.
            ' Any failure here, including the rename, goes to the catch below and the entry is not written.
            Dim rotatedFile As String = mFile + "_" + MajorVersion.ToString() + "_" + MinorVersion.ToString() + ".szz"
            ' The size is measured by reading the whole file into memory, and a file of exactly
            ' 10,000,000 bytes is not rotated.
            If File.Exists(mFile) AndAlso File.ReadAllBytes(mFile).Length > 10000000 Then
                If File.Exists(rotatedFile) Then File.Delete(rotatedFile)
                Rename(mFile, rotatedFile)
            End If

            ' Append creates the file when it is missing, which is how a fresh log starts after
            ' rotation.
            Using stream As New FileStream(mFile, FileMode.Append)
                Using strwr = New StreamWriter(stream, System.Text.Encoding.UTF8)
                    ' Fields are joined with ": " in the order major, minor, source, message,
                    ' file, line. The string already ends with a newline and WriteLine adds
                    ' another, so each entry is followed by a blank line.
                    Dim line As String = MajorVersion.ToString() + ": " + MinorVersion.ToString() + ": " + sourceException.Source + ": " + sourceException.Message + ": " + fileName + ": " + lineNumber.ToString() + System.Environment.NewLine
                    strwr.WriteLine(line)
                End Using
            End Using
        Catch ex As Exception
            ' A failure to write the log is shown directly in a right-aligned message box, and the
            ' exception does not reach the caller.
            MsgBox(ex.Message, MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Ошибка")
        End Try
    End Sub

#End Region

End Module
End Namespace
