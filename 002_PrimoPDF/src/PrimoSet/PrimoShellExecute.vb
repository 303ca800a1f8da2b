Imports System.IO
Imports Microsoft.Win32

Namespace Global.PrimoSet

    ''' <summary>
    ''' Prints a document to the PDF printer with its file type's printto command. The shell
    ''' settings file it writes makes the spooled job convert silently to a PDF beside the document.
    ''' </summary>
    Public Class PrimoShellExecute
        Public Const PrinterName As String = "PrimoPDF"
        Private docFile As String
        Public LastError As String = ""

        Public Sub New(ByVal file As String)
            docFile = file
        End Sub

        Public Function PrimoPrintEx() As Integer
            Try
                Dim command = PrintToCommand(Path.GetExtension(docFile))
                If command = "" Then
                    LastError = "No program is registered to print " & Path.GetFileName(docFile) & "."
                    Return 1
                End If
                Dim appData = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PrimoPDF"
                Dim pSet As New PrimoSet(Path.Combine(appData, Global.PrimoPDF.My.Resources.SetFile))
                pSet.AppSet.OutputFileName = Path.ChangeExtension(docFile, ".pdf")
                ' A PDF document is not overwritten by its own print.
                If pSet.AppSet.OutputFileName = docFile Then pSet.AppSet.OutputFileName = Path.ChangeExtension(docFile, ".print.pdf")
                pSet.ToXmlFile(Path.Combine(appData, "PrimoShellSet.xml"))

                Dim args = command.Replace("%1", docFile).Replace("%2", PrinterName)
                Dim exe As String
                If args.StartsWith("""") Then
                    exe = args.Substring(1, args.IndexOf(""""c, 1) - 1)
                    args = args.Substring(exe.Length + 2).Trim()
                Else
                    exe = args.Split(" "c)(0)
                    args = args.Substring(exe.Length).Trim()
                End If
                Dim proc = Process.Start(New ProcessStartInfo(exe, args) With {.UseShellExecute = False})
                proc.WaitForExit()
                If proc.ExitCode <> 0 Then
                    LastError = exe & " failed to print " & Path.GetFileName(docFile) & " (" & proc.ExitCode & ")."
                    Return proc.ExitCode
                End If
                Return 0
            Catch ex As Exception
                LastError = ex.Message
                Return -1
            End Try
        End Function

        ''' <summary>The printto command of the extension's file type, from HKEY_CLASSES_ROOT; empty when none.</summary>
        Private Shared Function PrintToCommand(ByVal ext As String) As String
            Dim progId = Registry.GetValue("HKEY_CLASSES_ROOT\" & ext, "", Nothing)
            If progId Is Nothing Then Return ""
            Dim cmd = Registry.GetValue("HKEY_CLASSES_ROOT\" & progId.ToString() & "\shell\printto\command", "", Nothing)
            If cmd Is Nothing Then Return ""
            Return cmd.ToString()
        End Function
    End Class

End Namespace
