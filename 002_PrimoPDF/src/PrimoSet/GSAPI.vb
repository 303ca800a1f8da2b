Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Global.PrimoSet

    ''' <summary>
    ''' One Ghostscript instance started with the given arguments. Its messages are kept and
    ''' written to the conversion log when it is disposed, which also finishes the output file.
    ''' </summary>
    Public Class GSAPI
        ''' <summary>
        ''' These are the Ghostscript DLL entry points. Every call after gsapi_new_instance takes
        ''' the handle it returned, and a negative return is an error code, which the wrappers below
        ''' pass to Check or Fail.
        ''' </summary>
        Private Declare Function gsapi_new_instance Lib "gsdll32.dll" (ByRef pinstance As IntPtr, ByVal caller_handle As IntPtr) As Integer
        Private Declare Function gsapi_set_stdio Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal stdin_fn As StdioCallback, ByVal stdout_fn As StdioCallback, ByVal stderr_fn As StdioCallback) As Integer
        Private Declare Function gsapi_set_arg_encoding Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal encoding As Integer) As Integer
        Private Declare Function gsapi_init_with_args Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal argc As Integer, ByVal argv As IntPtr()) As Integer
        Private Declare Function gsapi_run_file Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal file_name As IntPtr, ByVal user_errors As Integer, ByRef pexit_code As Integer) As Integer
        Private Declare Function gsapi_run_string Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal str As IntPtr, ByVal user_errors As Integer, ByRef pexit_code As Integer) As Integer
        Private Declare Function gsapi_run_string_begin Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal user_errors As Integer, ByRef pexit_code As Integer) As Integer
        Private Declare Function gsapi_run_string_continue Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal str As IntPtr, ByVal length As UInteger, ByVal user_errors As Integer, ByRef pexit_code As Integer) As Integer
        Private Declare Function gsapi_run_string_end Lib "gsdll32.dll" (ByVal instance As IntPtr, ByVal user_errors As Integer, ByRef pexit_code As Integer) As Integer
        Private Declare Function gsapi_exit Lib "gsdll32.dll" (ByVal instance As IntPtr) As Integer
        Private Declare Sub gsapi_delete_instance Lib "gsdll32.dll" (ByVal instance As IntPtr)

        ''' <summary>
        ''' Ghostscript calls the stdio callbacks with the C calling convention, so the delegate is
        ''' marked Cdecl to match.
        ''' </summary>
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> _
        Private Delegate Function StdioCallback(ByVal handle As IntPtr, ByVal buf As IntPtr, ByVal len As Integer) As Integer

        ''' <summary>
        ''' IntPtr.Zero means no live instance. IsInvalid reports it, and Close uses it to tell that
        ''' the instance has already been exited and deleted.
        ''' </summary>
        Private instance As IntPtr = IntPtr.Zero
        ''' <summary>
        ''' Holds everything Ghostscript writes to stdout and stderr over the object's whole life.
        ''' Fail searches it for the error line, and Dispose writes all of it to the log.
        ''' </summary>
        Private messages As New StringBuilder
        ''' <summary>
        ''' The delegates are kept in fields so they stay reachable as long as this object. A
        ''' delegate passed only as a temporary could be collected while Ghostscript still holds its
        ''' pointer.
        ''' </summary>
        Private ReadOnly stdinFn As StdioCallback = AddressOf ReadNothing
        Private ReadOnly outFn As StdioCallback = AddressOf KeepOutput

        ''' <summary>Ghostscript's own messages from the last failed run, over all instances.</summary>
        Public Shared LastError As String = ""

        ''' <summary>
        ''' Callers must check IsInvalid before running anything. It is True when the instance could
        ''' not be created, and also when init failed, because Close then exits and deletes the
        ''' instance.
        ''' </summary>
        Public Sub New(ByVal args() As String)
            If gsapi_new_instance(instance, IntPtr.Zero) < 0 Then
                instance = IntPtr.Zero
                Return
            End If
            gsapi_set_stdio(instance, stdinFn, outFn, outFn)
            ' The encoding is set before init so the UTF-8 bytes that Utf8 builds are read as
            ' UTF-8. Arguments with non-ASCII paths then arrive intact.
            gsapi_set_arg_encoding(instance, 1) ' UTF-8
            Dim argv(args.Length - 1) As IntPtr
            For i = 0 To args.Length - 1
                argv(i) = Utf8(args(i))
            Next
            Dim code = gsapi_init_with_args(instance, argv.Length, argv)
            ' Ghostscript is done with argv once init returns, so each unmanaged copy is freed
            ' here whether init succeeded or not.
            For Each a In argv
                Marshal.FreeHGlobal(a)
            Next
            ' Fail runs before Close so LastError comes from init's own output. If gsapi_exit also
            ' fails inside Close, LastError is replaced with that later message.
            If code < 0 Then Fail(code) : Close()
        End Sub

        Public ReadOnly Property IsInvalid() As Boolean
            Get
                Return instance = IntPtr.Zero
            End Get
        End Property

        Public Function RunFile(ByVal path As String) As Integer
            Dim exitCode As Integer
            ' Backslashes become the platform separator, which on Windows leaves the path
            ' unchanged. Utf8 adds the terminating zero.
            Dim p = Utf8(path.Replace("\"c, IO.Path.DirectorySeparatorChar))
            Dim code = gsapi_run_file(instance, p, 0, exitCode)
            Marshal.FreeHGlobal(p)
            ' Ghostscript's exit code is not returned. Only the API result goes through Check,
            ' which records a failure and passes the code back unchanged.
            Return Check(code)
        End Function

        Public Function RunString(ByVal str As String) As Integer
            Dim exitCode As Integer
            Dim p = Utf8(str)
            Dim code = gsapi_run_string(instance, p, 0, exitCode)
            Marshal.FreeHGlobal(p)
            Return Check(code)
        End Function

        ''' <summary>
        ''' RunStringBegin, any number of RunStringContinue calls and RunStringEnd must come in that
        ''' order on the same instance to feed one program in pieces.
        ''' </summary>
        Public Function RunStringBegin() As Integer
            Dim exitCode As Integer
            Return Check(gsapi_run_string_begin(instance, 0, exitCode))
        End Function

        ''' <summary>-106 means Ghostscript wants more input, which is no error here.</summary>
        Public Function RunStringContinue(ByVal str As String) As Integer
            Dim exitCode As Integer
            Dim p = Utf8(str)
            ' The length is the UTF-8 byte count without the zero that Utf8 appends. For "é" it is
            ' 2, while the buffer holds 3 bytes.
            Dim code = gsapi_run_string_continue(instance, p, CUInt(Encoding.UTF8.GetByteCount(str)), 0, exitCode)
            Marshal.FreeHGlobal(p)
            ' The code is returned without going through Check, so LastError stays as it was.
            If code = -106 Then Return code
            Return Check(code)
        End Function

        Public Function RunStringEnd() As Integer
            Dim exitCode As Integer
            Return Check(gsapi_run_string_end(instance, 0, exitCode))
        End Function

        ''' <summary>Ends the instance (finishing its output) and writes the log with the command line.</summary>
        Public Sub Dispose(ByVal logPath As String, ByVal commandLine As String)
            ' Close runs before the log is written, so the text from gsapi_exit is included. With
            ' an empty logPath the instance is still closed but nothing is written.
            Close()
            If logPath <> "" Then File.WriteAllText(logPath, commandLine & Environment.NewLine & messages.ToString())
        End Sub

        Private Sub Close()
            ' The early return makes a second call do nothing, so both the constructor's failure
            ' path and Dispose can call Close. gsapi_exit comes before gsapi_delete_instance.
            If instance = IntPtr.Zero Then Return
            Dim code = gsapi_exit(instance)
            If code < 0 Then Fail(code)
            gsapi_delete_instance(instance)
            instance = IntPtr.Zero
        End Sub

        Private Function Check(ByVal code As Integer) As Integer
            If code < 0 Then Fail(code)
            Return code
        End Function

        Private Sub Fail(ByVal code As Integer)
            ' The error line, without the banner and stack dumps that go to the log.
            Dim text = messages.ToString()
            ' For example, given output "banner\nError: /undefined in foo\nOperand stack:",
            ' LastError becomes "Error: /undefined in foo". With no "Error:" the whole trimmed
            ' text is used. With no text at all it becomes "Ghostscript error -15" for code -15.
            Dim at = text.IndexOf("Error:")
            LastError = If(at >= 0, text.Substring(at).Split(ControlChars.Lf)(0).Trim(), text.Trim())
            If LastError = "" Then LastError = "Ghostscript error " & code
        End Sub

        Private Function KeepOutput(ByVal handle As IntPtr, ByVal buf As IntPtr, ByVal len As Integer) As Integer
            ' Returning len tells Ghostscript the whole chunk was taken. Each chunk is decoded on
            ' its own and appended.
            Dim bytes(len - 1) As Byte
            Marshal.Copy(buf, bytes, 0, len)
            messages.Append(Encoding.UTF8.GetString(bytes))
            Return len
        End Function

        Private Function ReadNothing(ByVal handle As IntPtr, ByVal buf As IntPtr, ByVal len As Integer) As Integer
            ' Returning 0 makes every stdin read see end of input.
            Return 0
        End Function

        Private Shared Function Utf8(ByVal s As String) As IntPtr
            ' The caller owns the returned block and must free it with Marshal.FreeHGlobal, as
            ' each caller here does right after the native call.
            Dim bytes = Encoding.UTF8.GetBytes(s & ChrW(0))
            Dim p = Marshal.AllocHGlobal(bytes.Length)
            Marshal.Copy(bytes, 0, p, bytes.Length)
            Return p
        End Function

    End Class

End Namespace
