' Holds the Word document that all modules work on, and the document's distribution option
' buttons. Clicking the pickup option writes a pickup instruction into a bookmark of the document.
Option Strict Off
Option Explicit On

Imports Word = Microsoft.Office.Interop.Word

Friend Module basDocumentGlobals

    Public WithEvents optMail As Microsoft.Vbe.Interop.Forms.OptionButton
    Public WithEvents optEmail As Microsoft.Vbe.Interop.Forms.OptionButton
    Public WithEvents optFax As Microsoft.Vbe.Interop.Forms.OptionButton
    Public WithEvents optCustomerPickup As Microsoft.Vbe.Interop.Forms.OptionButton

    Private Sub optCustomerPickup_Click() Handles optCustomerPickup.Click
        On Error Resume Next
        ' This is skipped when the file is a template, and On Error Resume Next lets a missing
        ' bookmark pass silently.
        If CurrentDocument.Type = Word.WdDocumentType.wdTypeDocument Then

            WriteBookmarkText("xTemplateOfficeOnly", "Upon completion, send this document to the front desk for customer pickup.")
        End If
    End Sub

    Public CurrentDocument As Word.Document

End Module
