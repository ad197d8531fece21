Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Office.Interop

Namespace esWord
''' <summary>
''' The Word component that the add-in creates: it inserts signature fields bound to sections,
''' protects the document, shows the plug-in's settings and verifies the signed fields. Through
''' eSign.IDocInfo it gives a signature field the digest of the sections that the field signs.
''' </summary>
<ProgId("esWord.eSignWord")> Public Class eSignWord
    Implements eSign.IDocInfo

    Private WordObj As Word.Application

    Public Sub New()
        MyBase.New()
        Section.lngLangIndex = 100
    End Sub

    Public Sub SetMSWordObject(ByVal WordApp As Word.Application)
        WordObj = WordApp
    End Sub

    ''' <summary>
    ''' Asks for the sections to sign and whether to freeze the document (unless the settings turn
    ''' that window off, when the defaults kept by frmSettings apply), then inserts a signature
    ''' field at the selection, bound to those sections.
    ''' </summary>
    Public Sub InsertSignBlock()
        If Section.ReadConfigurationEntry("Authentication Enabled") = "False" Then
            Section.StrSections = vbNullString
            Section.NewPassword = vbNullString
            Section.chkDocSel = IIf(Section.ReadConfigurationEntry("Freeze Document") = "True", 1, 0)
        Else
            Section.DocProtectionType = WordObj.ActiveDocument.ProtectionType
            Dim objfrmSections As New frmSections
            objfrmSections.ShowDialog()
            If Section.Cancelled Then Exit Sub
        End If

        Dim objInline As Word.InlineShape = WordObj.Selection.InlineShapes.AddOLEObject(ClassType:="eSign.eSignObj.1")
        objInline.OLEFormat.Object.TagData = Section.StrSections

        If Section.chkDocSel = 1 And WordObj.ActiveDocument.ProtectionType = Word.WdProtectionType.wdNoProtection Then
            WordObj.ActiveDocument.Protect(Word.WdProtectionType.wdAllowOnlyFormFields, True, Section.NewPassword)
        End If
    End Sub

    Public Sub ProtectDocument()
        Dim objfrmProtectDocument As New frmProtectDocument
        objfrmProtectDocument.SetWordObject(WordObj)
        objfrmProtectDocument.ShowDialog()
    End Sub

    Public Sub ShowSettings()
        Dim objfrmSettings As New frmSettings
        objfrmSettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Verifies every signed field against the document as it is now. The fields whose content
    ''' changed are named in one message, and the result is then False.
    ''' </summary>
    Public Function VerifyAllSigns() As Boolean
        Dim objInline As Word.InlineShape
        Dim strChanged As String = vbNullString
        Dim i As Integer
        For Each objInline In WordObj.ActiveDocument.InlineShapes
            If objInline.Type = Word.WdInlineShapeType.wdInlineShapeEmbeddedOLEObject AndAlso objInline.OLEFormat.ClassType = "eSign.eSignObj.1" Then
                i = i + 1
                If objInline.OLEFormat.Object.IsSigned = 1 AndAlso objInline.OLEFormat.Object.VerifyDocument() <> 0 Then
                    strChanged = strChanged & vbCrLf & IIf(objInline.AlternativeText = vbNullString, "Signature" & i, objInline.AlternativeText)
                End If
            End If
        Next
        If strChanged <> vbNullString Then
            MsgBox("The document has changed since these signatures were made:" & strChanged, MsgBoxStyle.Critical, "VeldaTix")
            Return False
        End If
        Return True
    End Function

    Private Function DocID(ByRef SignObj As eSign.IGrabber) As String Implements eSign.IDocInfo.DocID
        Dim objWord As Word.Application = GetObject(, "Word.Application")
        Return objWord.ActiveDocument.FullName
    End Function

    ''' <summary>
    ''' Gives the grabber the MD5 digest of the text of the sections that its OrgDocName names
    ''' ("1,3"; empty for the whole document).
    ''' </summary>
    Private Sub FeedGrabber(ByRef SignObj As eSign.IGrabber) Implements eSign.IDocInfo.FeedGrabber
        Dim objWord As Word.Application = GetObject(, "Word.Application")
        Dim strSections As String = SignObj.OrgDocName
        Dim arrSections As Object = Section.GetSections(strSections)
        Dim strText As String = vbNullString
        Dim i As Integer
        If arrSections Is Nothing Then
            strText = objWord.ActiveDocument.Content.Text
        Else
            For i = 1 To UBound(arrSections)
                strText = strText & objWord.ActiveDocument.Sections(CInt(arrSections(i))).Range.Text
            Next
        End If
        Dim md5Crypto As New MD5CryptoServiceProvider
        Dim Hash() As Byte = md5Crypto.ComputeHash(Encoding.Unicode.GetBytes(strText))
        SignObj.GrabBytes(Hash)
        SignObj.FinishGrab()
    End Sub

    Private ReadOnly Property Version As Byte Implements eSign.IDocInfo.Version
        Get
            Return 1
        End Get
    End Property
End Class
End Namespace
