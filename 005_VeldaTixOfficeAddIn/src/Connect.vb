' Connects to Word or Excel as a COM add-in, keeps the host's Application object and serves that
' host's ribbon XML and button icons. Most ribbon callbacks create a late-bound COM object by
' ProgID, hand it the stored Word or Excel application and call one operation on it. Signing in
' Word works directly on the active document's embedded OLE signature objects: it labels them,
' lets a dialog pick one and starts signing on it. Word print and save events can run verification
' of all signatures, depending on a stored setting. OnConnection must run first, because every
' ribbon and event path relies on the fields it sets.
Imports Extensibility
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word

'''<summary>The object for implementing an Add-in.</summary>
'''<seealso class='IDTExtensibility2' />
<GuidAttribute("79E29FCE-68D1-41D8-AC8F-6D6C61EEDF01"), ProgIdAttribute("VeldaTixOfficeAddIn.Connect")>
Public Class Connect
    Implements Extensibility.IDTExtensibility2
    Implements IRibbonExtensibility

    '''<summary>Refers to the Word Application object of the host application.</summary>
    Private WithEvents WordApp As Word.Application

    '''<summary>Refers to the Excel Application object of the host application.</summary>
    Private WithEvents ExcelApp As Excel.Application

    '''<summary>Helper class for converting between managed icons/images and stdole pictures.</summary>
    Friend Class PictureConverter
        Inherits AxHost

        ''' <summary>
        ''' Private, so the class is reached only through its shared members, which wrap AxHost's
        ''' protected shared picture-conversion helpers that are callable only from a subclass.
        ''' </summary>
        Private Sub New()
            MyBase.New(String.Empty)
        End Sub

        ''' <summary>
        ''' Ribbon image callbacks must return an IPictureDisp, so managed images are converted here
        ''' through AxHost's helper.
        ''' </summary>
        Public Shared Function ImageToPictureDisp(image As Image) As stdole.IPictureDisp
            Return GetIPictureDispFromPicture(image)
        End Function

        ''' <summary>
        ''' The icon is first rendered to a bitmap because the conversion helper accepts an Image,
        ''' not an Icon.
        ''' </summary>
        Public Shared Function IconToPictureDisp(icon As Icon) As stdole.IPictureDisp
            Return ImageToPictureDisp(icon.ToBitmap())
        End Function

        ''' <summary>
        ''' Reverse conversion, from an OLE picture back to a managed Image; nothing in this class
        ''' calls it.
        ''' </summary>
        Public Shared Function PictureDispToImage(picture As stdole.IPictureDisp) As Image
            Return GetPictureFromIPicture(picture)
        End Function
    End Class

#Region "IDTExtensibility2 Members"
    ' Only Word and Excel have plugin so far.

    Private Sub SetApplicationFields(application As Object)
        ' At most one of the two fields is left non-null, which lets GetCustomUI tell the hosts
        ' apart by testing WordApp alone. A host of any other type leaves both fields as they
        ' were.
        If TypeOf application Is Word.Application Then
            ' Assigning the WithEvents field is what attaches the DocumentBeforePrint and
            ' DocumentBeforeSave handlers to this Word instance.
            WordApp = CType(application, Word.Application)
            ExcelApp = Nothing
        ElseIf TypeOf application Is Excel.Application Then
            ExcelApp = CType(application, Excel.Application)
            WordApp = Nothing
        End If
    End Sub
    Private WithEvents PicConverter As PictureConverter
    Private addInInstance As Object
    ''' <summary>
    ''' This and the three callbacks after it are required by IDTExtensibility2 but do nothing here.
    ''' </summary>
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
    End Sub

    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub

    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
    End Sub

    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
    End Sub

    ' Retrieves the application object (e.g Word app of Excel App) or add-in instance upon opening the document.
    Public Sub OnConnection(application As Object, connectMode As Extensibility.ext_ConnectMode, addInInst As Object, ByRef custom As System.Array) Implements IDTExtensibility2.OnConnection
        ' The host passes its own Application object here. Every later ribbon callback and event
        ' handler works through the field this call sets.
        SetApplicationFields(application)
        addInInstance = addInInst
    End Sub

#End Region

#Region "MS Office Ribbon Members"

    ''' <summary>
    ''' Ribbon onAction callback; control is not read. A new signing component is created on each
    ''' click, bound to WordApp and asked to insert a signature block.
    ''' </summary>
    Public Sub MSWordInsertSignatureField(control As IRibbonControl)
        ' Error 429 gives the installation message; any other error is shown with its number.
        On Error GoTo ErrHandler

        Dim objOffice As Object
        objOffice = CreateObject("esWord.eSignWord")

        If Not objOffice Is Nothing Then
            ' The component is given the Word application before any other call, so its later
            ' operations act on this Word instance.
            objOffice.SetMSWordObject(WordApp)
            objOffice.InsertSignBlock()
        Else
            Exit Sub
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        ' Error 429 is raised when CreateObject cannot create the COM class. That is reported
        ' as a broken installation. As in the other handlers, any remaining error is shown with
        ' its number.
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If
    End Sub

    ''' <summary>
    ''' Signs one field chosen by the user. It numbers the document's signature objects, shows
    ''' frmSignatures, finds the object whose alternative text equals SignName and starts signing it
    ''' if it is still unsigned.
    ''' </summary>
    Public Sub MSWordSignSignatureField(control As IRibbonControl)
        ' Set before the error handler and the document check, so code that reads
        ' basUtil.MSWordObject uses the same Word instance.
        basUtil.MSWordObject = Me.WordApp

        On Error GoTo ErrHandler
        ' With no document open, ActiveDocument would raise an error, so the method returns
        ' quietly instead.
        If WordApp.Documents.Count <= 0 Then
            Exit Sub
        End If
        Dim objInline As Word.InlineShape
        If GetUnsignedCount() > 0 Then
            ' The counter advances only on signature objects, so other inline shapes take no
            ' number. For example, a picture between two signature objects still leaves them as
            ' Signature1 and Signature2. The labels are rewritten on every click, so they follow
            ' the current document order.
            Dim i As Integer = 1
            For Each objInline In WordApp.ActiveDocument.InlineShapes
                If objInline.Type = Word.WdInlineShapeType.wdInlineShapeEmbeddedOLEObject Then
                    If objInline.OLEFormat.ProgID = "eSign.eSignObj.1" Then
                        objInline.AlternativeText = "Signature" & i
                        i = i + 1
                    End If
                End If
            Next

            ' Shown modally. After it closes, Cancelled and SignName, read below, carry the
            ' outcome.
            Dim objfrmSignatures As New frmSignatures
            objfrmSignatures.ShowDialog()

            If Cancelled = True Then
                Exit Sub
            End If

            For Each objInline In WordApp.ActiveDocument.InlineShapes

                If objInline.Type = Word.WdInlineShapeType.wdInlineShapeEmbeddedOLEObject Then
                    If objInline.OLEFormat.ProgID = "eSign.eSignObj.1" Then
                        If objInline.AlternativeText = SignName Then
                            Dim objeSign As Object
                            objeSign = objInline.OLEFormat.Object

                            ' Redraws Word before the signing step starts.
                            WordApp.ScreenRefresh()

                            ' Exit For stops at the first match, so at most one field is signed
                            ' per click. If the chosen field is already signed, the method returns
                            ' without a message.
                            If objeSign.IsSigned = 0 Then
                                objeSign.StartSign()
                                Exit For
                            Else
                                objeSign = Nothing
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Next
        Else
            MsgBox("There are no unsigned Signature Fields to Sign.", MsgBoxStyle.Information, "VeldaTix")
            Exit Sub
        End If

        Exit Sub

ErrHandler:
        ' Any error here, including one from the dialog or from OLE access, is shown with its
        ' number and description.
        MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")

    End Sub

    ''' <summary>
    ''' Unlike the other Word callbacks, the preferences component is not given the Word
    ''' application; MSExcelPreferences performs the same steps.
    ''' </summary>
    Public Sub MSWordPreferences(control As IRibbonControl)
        On Error GoTo ErrHandler

        Dim objOffice As Object
        objOffice = CreateObject("esPref.UserPreferences")

        If Not objOffice Is Nothing Then
            objOffice.Preferences()
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Binds the Word signing component to WordApp and asks it to protect the active document.
    ''' </summary>
    Public Sub MSWordProtectDocument(control As IRibbonControl)
        On Error GoTo ErrHandler

        Dim objOffice As Object
        objOffice = CreateObject("esWord.eSignWord")

        If Not objOffice Is Nothing Then
            objOffice.SetMSWordObject(WordApp)
            objOffice.ProtectDocument()
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Binds the Word signing component to WordApp and opens its settings UI.
    ''' </summary>
    Public Sub MSWordConfiguration(control As IRibbonControl)
        On Error GoTo ErrHandler

        Dim objOffice As Object
        objOffice = CreateObject("esWord.eSignWord")

        If Not objOffice Is Nothing Then
            objOffice.SetMSWordObject(WordApp)
            objOffice.ShowSettings()
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' A success message appears only when VerifyAllSigns returns True. A False result shows
    ''' nothing from this method.
    ''' </summary>
    Public Sub MSWordVerifyAllSignatures(control As IRibbonControl)
        On Error GoTo ErrHandler

        Dim objOffice As Object
        Dim blnRet As Boolean

        objOffice = CreateObject("esWord.eSignWord")

        If Not objOffice Is Nothing Then
            objOffice.SetMSWordObject(WordApp)

            blnRet = objOffice.VerifyAllSigns()

            If blnRet Then
                MsgBox("Signature(s) verified successfully.", MsgBoxStyle.Information, "VeldaTix")
            End If
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Binds the Excel component to ExcelApp and calls SignNow on it. The same 429 handling reports
    ''' a missing component.
    ''' </summary>
    Public Sub MSExcelInsertSignatureField(control As IRibbonControl)
        On Error GoTo ErrHandler

        Dim objOffice As Object
        objOffice = CreateObject("esExcel.eSignExcel")

        If Not objOffice Is Nothing Then
            objOffice.SetMSExcelObject(ExcelApp)
            objOffice.SignNow()
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as MSWordPreferences. The component receives no Excel object.
    ''' </summary>
    Public Sub MSExcelPreferences(control As IRibbonControl)
        On Error GoTo ErrHandler

        Dim objOffice As Object
        objOffice = CreateObject("esPref.UserPreferences")

        If Not objOffice Is Nothing Then
            objOffice.Preferences()
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Office calls this after OnConnection, so the field is already set. A non-null WordApp
    ''' selects the Word ribbon XML and anything else selects the Excel XML. RibbonID is not read.
    ''' </summary>
    Public Function GetCustomUI(RibbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI

        Dim ribbon As String
        If Not WordApp Is Nothing Then
            ribbon = My.Resources.WordRibbon
        Else
            ribbon = My.Resources.ExcelRibbon
        End If
        Return ribbon
    End Function

#End Region

    ''' <summary>
    ''' Runs on every print in Word while WordApp is set. Cancel is never changed, so printing goes
    ''' ahead whatever verification finds.
    ''' </summary>
    Private Sub WordApp_DocumentBeforePrint(Doc As Word.Document, ByRef Cancel As Boolean) Handles WordApp.DocumentBeforePrint
        On Error GoTo ErrHandler

        Dim strValueOnPrint As String
        ' GetKeyValue fills strValueOnPrint through its third argument. Any value other than
        ' exactly "True", including an empty one, skips verification.
        GetKeyValue("Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word", "ValidateOnPrint", strValueOnPrint)

        If strValueOnPrint <> "True" Then
            Exit Sub
        End If

        Dim objOffice As Object
        objOffice = CreateObject("esWord.eSignWord")

        If Not objOffice Is Nothing Then
            objOffice.SetMSWordObject(WordApp)
            objOffice.VerifyAllSigns()
        Else
            Exit Sub
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the print handler, keyed on ValidateOnSave. SaveAsUI and Cancel are left
    ''' untouched, so the save proceeds.
    ''' </summary>
    Private Sub WordApp_DocumentBeforeSave(Doc As Word.Document, ByRef SaveAsUI As Boolean, ByRef Cancel As Boolean) Handles WordApp.DocumentBeforeSave
        On Error GoTo ErrHandler

        Dim strValueOnSave As String
        ' Verification runs only when this setting reads exactly "True".
        GetKeyValue("Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word", "ValidateOnSave", strValueOnSave)

        If strValueOnSave <> "True" Then
            Exit Sub
        End If

        Dim objOffice As Object
        objOffice = CreateObject("esWord.eSignWord")

        If Not objOffice Is Nothing Then
            objOffice.SetMSWordObject(WordApp)
            objOffice.VerifyAllSigns()
        Else
            Exit Sub
        End If

        objOffice = Nothing
        Exit Sub
ErrHandler:
        If Err.Number = 429 Then
            MsgBox("Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation.", MsgBoxStyle.Information, "VeldaTix")
        Else
            MsgBox(Err.Number & " : : " & Err.Description, MsgBoxStyle.Information, "VeldaTix")
        End If
    End Sub

    ''' <summary>
    ''' Counts embedded OLE objects in the active document whose ClassType matches the signature
    ''' class and whose IsSigned is 0. For example, four such objects with two signed give 2. An
    ''' accessible ActiveDocument is required, which the caller checks first.
    ''' </summary>
    Public Function GetUnsignedCount() As Integer
        Dim objInline As Word.InlineShape
        Dim objeSign As Object
        Dim UnSignedCount As Integer
        For Each objInline In WordApp.ActiveDocument.InlineShapes
            If objInline.Type = Word.WdInlineShapeType.wdInlineShapeEmbeddedOLEObject Then
                If objInline.OLEFormat.ClassType = "eSign.eSignObj.1" Then
                    objeSign = objInline.OLEFormat.Object
                    If objeSign.IsSigned = 0 Then
                        UnSignedCount = UnSignedCount + 1
                        Continue For
                    End If
                End If
            End If
        Next
        Return UnSignedCount
    End Function

    ''' <summary>
    ''' Ribbon getImage callback. The name comes from the ribbon XML, and five names map to specific
    ''' icons. Any other name falls through to VerifyAllSignatures2, so a misspelt name gets that
    ''' icon and raises no error.
    ''' </summary>
    Public Function GetImage(ByVal ImageName As String) As stdole.IPictureDisp
        If ImageName = "Insert.ico" Then
            Return PictureConverter.IconToPictureDisp(My.Resources.Insert)

        ElseIf ImageName = "Preferences.ico" Then
            Return PictureConverter.IconToPictureDisp(My.Resources.Preferences)

        ElseIf ImageName = "Sign.ico" Then
            Return PictureConverter.IconToPictureDisp(My.Resources.Sign)

        ElseIf ImageName = "Configuration2.ico" Then
            Return PictureConverter.IconToPictureDisp(My.Resources.Configuration2)

        ElseIf ImageName = "ProtectDocument.ico" Then
            Return PictureConverter.IconToPictureDisp(My.Resources.ProtectDocument)
        Else
            Return PictureConverter.IconToPictureDisp(My.Resources.VerifyAllSignatures2)
        End If
    End Function

End Class
