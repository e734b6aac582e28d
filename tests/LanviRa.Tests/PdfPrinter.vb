Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Reads back what the printer stand-in (CUPS' PDF queue "PDF") made: the newest PDF in the
''' folders /etc/cups/cups-pdf.conf writes to, its text (pdftotext) and its inked pixels
''' (pdftoppm).
''' </summary>
Public Module PdfPrinter
    Public Const QueueName As String = "PDF"

    Private Function OutFolders() As List(Of String)
        Dim home As String = Environment.GetEnvironmentVariable("HOME")
        Dim folders As New List(Of String) From {"/var/spool/cups-pdf/ANONYMOUS", home & "/PDF"}
        For Each line As String In File.ReadAllLines("/etc/cups/cups-pdf.conf")
            If line.StartsWith("Out ") Then folders.Add(line.Substring(4).Trim().Replace("${HOME}", home))
        Next
        Return folders
    End Function

    Private Function Run(ByVal tool As String, ByVal args As String) As String
        Dim psi As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p As Process = Process.Start(psi)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ''' <summary>
    ''' Waits until the queue has no job left, then returns the PDFs there are now: what a print
    ''' after this call makes is the PDF that is not among them.
    ''' </summary>
    Public Function Existing() As HashSet(Of String)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
        While Run("lpstat", "-o " & QueueName).Trim() <> "" AndAlso DateTime.Now < deadline
            Threading.Thread.Sleep(500)
        End While
        Threading.Thread.Sleep(1000)
        Dim found As New HashSet(Of String)
        For Each folder As String In OutFolders()
            If Directory.Exists(folder) Then found.UnionWith(Directory.GetFiles(folder, "*.pdf"))
        Next
        Return found
    End Function

    ''' <summary>
    ''' The first complete PDF the queue wrote that is not among before (and whose text holds
    ''' containing, when given: other programs may print to the same queue), or Nothing after the
    ''' timeout.
    ''' </summary>
    Public Function PrintedPdf(ByVal before As HashSet(Of String), Optional ByVal timeoutSeconds As Integer = 60, Optional ByVal containing As String = Nothing) As String
        Dim deadline As DateTime = DateTime.Now.AddSeconds(timeoutSeconds)
        Do
            For Each folder As String In OutFolders()
                If Not Directory.Exists(folder) Then Continue For
                For Each pdf As String In Directory.GetFiles(folder, "*.pdf")
                    If before.Contains(pdf) Then Continue For
                    If Not Run("pdfinfo", """" & pdf & """").Contains("Pages:") Then Continue For
                    If containing Is Nothing OrElse PdfText(pdf).Contains(containing) Then Return pdf
                Next
            Next
            Threading.Thread.Sleep(500)
        Loop While DateTime.Now < deadline
        Return Nothing
    End Function

    Public Function PdfText(ByVal pdf As String) As String
        Return Run("pdftotext", """" & pdf & """ -")
    End Function

    ''' <summary>
    ''' How many pixels of the first page, rendered in grey at 30 dpi, are darker than mid-grey.
    ''' </summary>
    Public Function InkedPixels(ByVal pdf As String) As Integer
        Dim prefix As String = Path.Combine(Path.GetTempPath(), "lanvira-ink-" & Guid.NewGuid().ToString("N"))
        Run("pdftoppm", "-gray -r 30 -f 1 -l 1 -singlefile """ & pdf & """ """ & prefix & """")
        Dim bytes As Byte() = File.ReadAllBytes(prefix & ".pgm")
        File.Delete(prefix & ".pgm")
        ' P5 header: magic, width, height and maxval, each followed by one whitespace byte.
        Dim fields As Integer = 0, pos As Integer = 0
        While fields < 4
            While Char.IsWhiteSpace(ChrW(bytes(pos))) : pos += 1 : End While
            While Not Char.IsWhiteSpace(ChrW(bytes(pos))) : pos += 1 : End While
            fields += 1
        End While
        pos += 1
        Dim inked As Integer = 0
        For i As Integer = pos To bytes.Length - 1
            If bytes(i) < 128 Then inked += 1
        Next
        Return inked
    End Function
End Module
