' Binds a Word application and document passed in as plain objects, then finds named ActiveX
' controls in that document and assigns them to variables for later use. _Startup must run first:
' it casts both arguments, hooks the controls, then builds the toolbar. _Shutdown clears both
' references. Control lookup scans inline shapes before floating shapes and matches the control's
' Name case-insensitively.
Option Strict Off
Option Explicit On

Public Class OfficeCodeBehind

    Private toggleActiveXControls As Boolean = True

 
    Private designModeClose As Boolean = False


    Friend WithEvents ThisDocument As Microsoft.Office.Interop.Word.Document

    Friend WithEvents ThisApplication As Microsoft.Office.Interop.Word.Application

    Public Sub _Startup(ByVal application As Object, ByVal document As Object)
        ThisApplication = CType(application, Microsoft.Office.Interop.Word.Application)
        ThisDocument = CType(document, Microsoft.Office.Interop.Word.Document)
        ' Must follow the two casts, because control lookup searches ThisDocument.
        HookGlobalObjects()
        CreateSupplyToolbar()
    End Sub

    Public Sub _Shutdown()
        ' Runs the Close handler directly, which clears the flag, only while the flag is still
        ' set.
        If designModeClose Then ThisDocument_Close()
        ThisApplication = Nothing
        ThisDocument = Nothing
    End Sub

    Public Function FindControl(ByVal name As String) As Object
        Return FindControl(name, Me.ThisDocument)
    End Function

    ''' <summary>
    ''' Returns the first match, so an inline control wins over a floating one with the same name.
    ''' </summary>
    Public Function FindControl(ByVal name As String, ByVal document As Microsoft.Office.Interop.Word.Document) As Object
        Try
            Dim inlineShape As Microsoft.Office.Interop.Word.InlineShape
            For Each inlineShape In document.InlineShapes
                If inlineShape.Type = Microsoft.Office.Interop.Word.WdInlineShapeType.wdInlineShapeOLEControlObject Then
                    Dim inlineControl As Object = inlineShape.OLEFormat.Object
                    Dim t As Type = inlineControl.GetType()
                    ' The OLE object's type is only known at runtime, so Name is read through
                    ' late-bound reflection.
                    Dim controlName As String = CType(t.InvokeMember("Name", System.Reflection.BindingFlags.GetProperty, Nothing, inlineControl, Nothing), String)
                    ' For example, "OPTMAIL" matches "optMail".
                    If (String.Compare(controlName, name, True, System.Globalization.CultureInfo.InvariantCulture) = 0) Then
                        Return inlineControl
                    End If
                End If
            Next

            Dim shape As Microsoft.Office.Interop.Word.Shape
            For Each shape In document.Shapes
                If shape.Type = Microsoft.Office.Core.MsoShapeType.msoOLEControlObject Then
                    Dim shapeControl As Object = shape.OLEFormat.Object
                    Dim t As Type = shapeControl.GetType()
                    Dim controlName As String = CType(t.InvokeMember("Name", System.Reflection.BindingFlags.GetProperty, Nothing, shapeControl, Nothing), String)
                    If (String.Compare(controlName, name, True, System.Globalization.CultureInfo.InvariantCulture) = 0) Then
                        Return shapeControl
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        ' Reached both when nothing matches and when any exception cut the scan short.
        Return Nothing
    End Function

    Private Sub ThisDocument_Close() Handles ThisDocument.Close
        Me.designModeClose = False
    End Sub

    Private Sub HookGlobalObjects()
        CurrentDocument = ThisDocument
        ' A control that is not found leaves its variable set to Nothing.
        optMail = FindControl("optMail")
        optFax = FindControl("optFax")
        optEmail = FindControl("optEmail")
        optCustomerPickup = FindControl("optCustomerPickup")
    End Sub
End Class
