Option Strict Off
Option Explicit On

Module basDocumentGlobals
    ''' <summary>
    ''' Filled by HookGlobalObjects; each stays Nothing when no control of that name is found.
    ''' </summary>
    Public optEmail As Microsoft.Vbe.Interop.Forms.OptionButton
    Public optFax As Microsoft.Vbe.Interop.Forms.OptionButton
    Public optMail As Microsoft.Vbe.Interop.Forms.OptionButton
    Public optCustomerPickup As Microsoft.Vbe.Interop.Forms.OptionButton
    Public CurrentDocument As Microsoft.Office.Interop.Word.Document
End Module
