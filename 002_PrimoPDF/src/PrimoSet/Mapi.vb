Imports System.Runtime.InteropServices

Namespace Global.PrimoSet

    ''' <summary>Sends a message with attachments through Simple MAPI (the user's mail client).</summary>
    Public Class Mapi
        ''' <summary>
        ''' Field order and types follow Simple MAPI's MapiMessage, and Sequential layout with Ansi
        ''' strings marshals the strings as LPSTR.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
        Private Class MapiMessage
            Public reserved As Integer
            Public subject As String
            Public noteText As String
            Public messageType As String
            Public dateReceived As String
            Public conversationID As String
            Public flags As Integer
            ''' <summary>
            ''' originator and recips stay zero with recipCount 0, so the message goes out with no
            ''' recipients and the user picks them in the dialog.
            ''' </summary>
            Public originator As IntPtr
            Public recipCount As Integer
            Public recips As IntPtr
            Public fileCount As Integer
            Public files As IntPtr
        End Class

        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
        Private Class MapiFileDesc
            Public reserved As Integer
            Public flags As Integer
            ''' <summary>
            ''' A position of -1 tells MAPI not to place the attachment at any point in the body
            ''' text.
            ''' </summary>
            Public position As Integer = -1
            Public path As String
            Public name As String
            Public type As IntPtr
        End Class

        Private Declare Ansi Function MAPILogon Lib "MAPI32.DLL" (ByVal uiParam As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal profileName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal password As String, ByVal flags As Integer, ByVal reserved As Integer, ByRef session As IntPtr) As Integer
        Private Declare Ansi Function MAPILogoff Lib "MAPI32.DLL" (ByVal session As IntPtr, ByVal uiParam As IntPtr, ByVal flags As Integer, ByVal reserved As Integer) As Integer
        Private Declare Ansi Function MAPISendMail Lib "MAPI32.DLL" (ByVal session As IntPtr, ByVal uiParam As IntPtr, ByVal message As MapiMessage, ByVal flags As Integer, ByVal reserved As Integer) As Integer

        ''' <summary>
        ''' MAPI_LOGON_UI lets MAPILogon show a logon dialog when needed. MAPI_DIALOG makes
        ''' MAPISendMail open the compose window instead of sending directly.
        ''' </summary>
        Private Const MAPI_LOGON_UI As Integer = &H1
        Private Const MAPI_DIALOG As Integer = &H8

        Private session As IntPtr = IntPtr.Zero
        Private winHandle As IntPtr = IntPtr.Zero
        ''' <summary>
        ''' Attach collects paths here until the next Send, which always empties the list whatever
        ''' the result.
        ''' </summary>
        Private attachments As New List(Of String)

        ''' <summary>The last MAPI result; 0 is success.</summary>
        Public LastResult As Integer

        Public Function Logon(ByVal hwnd As IntPtr) As Boolean
            winHandle = hwnd
            ' The window handle is kept so that Send and Logoff parent their dialogs to the same
            ' window.
            LastResult = MAPILogon(hwnd, Nothing, Nothing, MAPI_LOGON_UI, 0, session)
            Return LastResult = 0
        End Function

        Public Sub Attach(ByVal file As String)
            attachments.Add(file)
        End Sub

        ''' <summary>Hands the message and its attachments to the mail client, which shows it to the user.</summary>
        Public Function Send(ByVal subject As String, ByVal body As String) As Boolean
            Dim msg As New MapiMessage With {.subject = subject, .noteText = body}
            Dim size = Marshal.SizeOf(GetType(MapiFileDesc))
            msg.fileCount = attachments.Count
            ' The descriptors lie back to back in one unmanaged block. Attachment i starts at
            ' files + i * size, so with three files the block holds 3 * size bytes.
            If attachments.Count > 0 Then msg.files = Marshal.AllocHGlobal(size * attachments.Count)
            For i = 0 To attachments.Count - 1
                Dim fd As New MapiFileDesc With {.path = attachments(i), .name = IO.Path.GetFileName(attachments(i))}
                ' fDeleteOld is False because the block is fresh and holds no strings to free yet.
                Marshal.StructureToPtr(fd, New IntPtr(msg.files.ToInt64() + i * size), False)
            Next
            LastResult = MAPISendMail(session, winHandle, msg, MAPI_DIALOG, 0)
            For i = 0 To attachments.Count - 1
                ' DestroyStructure frees the ANSI copies of path and name that StructureToPtr
                ' allocated, and only then is the block itself freed.
                Marshal.DestroyStructure(New IntPtr(msg.files.ToInt64() + i * size), GetType(MapiFileDesc))
            Next
            If msg.files <> IntPtr.Zero Then Marshal.FreeHGlobal(msg.files)
            attachments.Clear()
            Return LastResult = 0
        End Function

        Public Sub Logoff()
            ' session is reset to zero in every case, so a later Logoff does nothing until Logon
            ' runs again.
            If session <> IntPtr.Zero Then MAPILogoff(session, winHandle, 0, 0)
            session = IntPtr.Zero
        End Sub
    End Class

End Namespace
