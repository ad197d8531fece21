Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports esWord

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the Word signing component against a live Word application and a three-section document
''' built from a temp file. The tests rely on the sections' text being "Terms", "Goods" and "Price".
''' The plug-in's settings live under one current-user registry key, which is deleted before and
''' after each test, so every test starts from the defaults. Windows the component opens are
''' answered by the lambdas passed next to each component call. Field reads the signature object
''' behind an inline shape, and Digest computes the hash that FeedGrabber is expected to produce.
''' </summary>
Public Class esWordTests
    Implements IDisposable

    Private Const SettingsKey As String = "Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word"

    Private ReadOnly file As String = Path.GetTempFileName()
    Private ReadOnly app As New Word.Application()
    Private ReadOnly doc As Word.Document
    Private ReadOnly component As New eSignWord()

    Public Sub New()
        ' The False argument keeps this from throwing when the key is already absent.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        ' Lines end with vbLf. The break lines mark where the sections split, and F5's digests
        ' depend on these exact texts.
        IO.File.WriteAllText(file, "Terms" & vbLf & "--- section break ---" & vbLf & "Goods" & vbLf & "--- section break ---" & vbLf & "Price")
        doc = app.Documents.Open(file)
        ' Every component call in these tests works through this application, so it is set once
        ' here.
        component.SetMSWordObject(app)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        app.Quit()
        IO.File.Delete(file)
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    Private Function Field(ByVal index As Integer) As eSign.eSignObj
        Return CType(doc.InlineShapes(index).OLEFormat.Object, eSign.eSignObj)
    End Function

    ''' <summary>Turns the Authenticate and Secure window on, as the Configuration dialog does.</summary>
    Private Sub ShowAuthenticateWindow()
        ' Reading first creates the default settings key, as F3_The_first_read shows, before this
        ' single entry is overwritten.
        Section.ReadConfigurationEntry("Authentication Enabled")
        Section.WriteConfigurationEntry("Authentication Enabled", "True")
    End Sub

    ''' <summary>Ticks sections in the Authenticate and Secure window as a user does: select, then check.</summary>
    Private Shared Sub Choose(ByVal window As Form, ByVal sections() As Integer, Optional ByVal password As String = Nothing)
        Dim list = Ui.Field(Of CheckedListBox)(window, "_lstSections")
        For Each s In sections
            ' Selecting before checking copies a user's click order. Section numbers are 1-based
            ' and the list is 0-based.
            list.SetSelected(s - 1, True)
            list.SetItemChecked(s - 1, True)
        Next
        If password IsNot Nothing Then
            ' Giving a password also ticks Freeze Document, so the component protects the document
            ' with that password.
            Ui.Field(Of CheckBox)(window, "_chkFreezeDoc").CheckState = CheckState.Checked
            Ui.Field(Of TextBox)(window, "_txtPassword").Text = password
        End If
        Ui.Press(window, "OK")
    End Sub

    Private Sub InsertField(ByVal ParamArray sections() As Integer)
        Ui.Run(AddressOf component.InsertSignBlock, Sub(w) Choose(w, sections))
    End Sub

    Private Shared Function Digest(ByVal text As String) As Byte()
        ' MD5 over the UTF-16 bytes of the text, which is what FeedGrabber is expected to send for
        ' the same text.
        Return System.Security.Cryptography.MD5.Create().ComputeHash(Encoding.Unicode.GetBytes(text))
    End Function

    <Fact>
    Public Sub F1_Insert_Signature_Field_with_the_window_off_signs_the_whole_document_unfrozen()
        ' No window is shown, because the Authenticate setting defaults to "False".
        component.InsertSignBlock()

        Assert.Equal(1, doc.InlineShapes.Count)
        Assert.Equal("eSign.eSignObj.1", doc.InlineShapes(1).OLEFormat.ProgID)
        ' With the window off, TagData is empty, meaning the whole document.
        Assert.Equal("", Field(1).TagData)
        Assert.Equal(Word.WdProtectionType.wdNoProtection, doc.ProtectionType)
    End Sub

    <Fact>
    Public Sub F1_With_the_window_off_and_Freeze_Document_set_the_document_is_frozen()
        ' The read first creates the defaults; then Freeze Document alone is set, and
        ' Authentication stays off.
        Section.ReadConfigurationEntry("Freeze Document")
        Section.WriteConfigurationEntry("Freeze Document", "True")

        component.InsertSignBlock()

        Assert.Equal(Word.WdProtectionType.wdAllowOnlyFormFields, doc.ProtectionType)
    End Sub

    <Fact>
    Public Sub F1_The_Authenticate_and_Secure_window_binds_the_field_to_the_chosen_sections_and_freezes()
        ShowAuthenticateWindow()
        ' The cursor is put in section 2, and the field is expected to land there.
        app.Selection.SetSection(2)

        Ui.Run(AddressOf component.InsertSignBlock, Sub(w) Choose(w, {1, 3}, "secret"))

        Assert.Equal("1,3", Field(1).TagData)
        Assert.Equal(2, doc.InlineShapes(1).SectionIndex)
        Assert.Equal(Word.WdProtectionType.wdAllowOnlyFormFields, doc.ProtectionType)
        ' A wrong password fails; the right one then removes the protection before Dispose closes
        ' Word.
        Assert.Throws(Of Runtime.InteropServices.COMException)(Sub() doc.Unprotect("wrong"))
        doc.Unprotect("secret")
    End Sub

    <Fact>
    Public Sub F1_Whole_Document_stays_checked_over_a_tick_and_a_later_selection()
        ShowAuthenticateWindow()

        Dim messages = Ui.Run(AddressOf component.InsertSignBlock,
            Sub(w)
                Dim list = Ui.Field(Of CheckedListBox)(w, "_lstSections")
                list.SetSelected(0, True)
                list.SetItemChecked(0, True)
                list.SetSelected(2, True)
                Ui.Field(Of CheckBox)(w, "_chkWholeDoc").CheckState = CheckState.Checked
                Ui.Press(w, "OK")
                ' If OK left the window open, Cancel closes it, so the TagData assertion decides
                ' the test.
                If w.Visible Then Ui.Press(w, "Cancel")
            End Sub)

        Assert.Empty(messages)
        Assert.Equal("", Field(1).TagData)
    End Sub

    <Fact>
    Public Sub F1_Freezing_with_an_empty_password_is_refused_and_Cancel_inserts_nothing()
        ShowAuthenticateWindow()

        Dim colours As New List(Of Color)
        Dim messages = Ui.Run(AddressOf component.InsertSignBlock,
            Sub(w)
                Ui.Field(Of CheckBox)(w, "_chkFreezeDoc").CheckState = CheckState.Checked
                ' The password box's back colour is read once with Freeze checked (Window) and
                ' once with it unchecked (Control).
                colours.Add(Ui.Field(Of TextBox)(w, "_txtPassword").BackColor)
                ' OK with Freeze checked and an empty password gives the one refusal message, and
                ' nothing is inserted.
                Ui.Press(w, "OK")
                Ui.Field(Of CheckBox)(w, "_chkFreezeDoc").CheckState = CheckState.Unchecked
                colours.Add(Ui.Field(Of TextBox)(w, "_txtPassword").BackColor)
                Ui.Press(w, "Cancel")
            End Sub)

        Assert.Equal({SystemColors.Window, SystemColors.Control}, colours)
        Assert.Equal({"Please enter the password."}, messages)
        Assert.Equal(0, doc.InlineShapes.Count)
    End Sub

    <Fact>
    Public Sub F1_F1_in_the_Authenticate_and_Secure_window_shows_its_help()
        ShowAuthenticateWindow()

        Dim messages = Ui.Run(AddressOf component.InsertSignBlock,
            Sub(w)
                Ui.Key(Ui.Field(Of CheckedListBox)(w, "_lstSections"), Keys.F1)
                Ui.Press(w, "Cancel")
            End Sub)

        Assert.Single(messages)
        Assert.StartsWith("1. Authenticate Sections", messages(0))
    End Sub

    <Fact>
    Public Sub F2_Protect_Document_protects_for_the_chosen_kind_and_requires_a_password()
        Dim size As Size
        Dim messages = Ui.Run(AddressOf component.ProtectDocument,
            Sub(w)
                ' The window's client size is recorded so it can be checked later against 220 by
                ' 212.
                size = w.ClientSize
                ' The first OK has no password, which gives the refusal message. The second OK has
                ' Comments and "secret" and protects the document.
                Ui.Press(w, "OK")
                Ui.Field(Of RadioButton)(w, "_optComments").Checked = True
                Ui.Field(Of TextBox)(w, "_txtPassword").Text = "secret"
                Ui.Press(w, "OK")
            End Sub)

        Assert.Equal(New Size(220, 212), size)
        Assert.Equal({"Please enter the password."}, messages)
        Assert.Equal(Word.WdProtectionType.wdAllowOnlyComments, doc.ProtectionType)
        Assert.False(Section.Cancelled)
    End Sub

    <Fact>
    Public Sub F3_Configuration_reads_and_writes_the_plug_in_settings()
        Dim shown As Boolean
        Ui.Run(AddressOf component.ShowSettings,
            Sub(w)
                ' With the defaults, both boxes start checked. Unchecking Disable writes "True" to
                ' Authentication Enabled, so that box works as its inverse. Unchecking Save writes
                ' "False" to ValidateOnSave.
                shown = Ui.Field(Of CheckBox)(w, "_chkDisable").Checked AndAlso Ui.Field(Of CheckBox)(w, "_chkSave").Checked
                Ui.Field(Of CheckBox)(w, "_chkDisable").CheckState = CheckState.Unchecked
                Ui.Field(Of CheckBox)(w, "_chkSave").CheckState = CheckState.Unchecked
                Ui.Press(w, "OK")
            End Sub)

        Assert.True(shown)
        Assert.Equal("True", Section.ReadConfigurationEntry("Authentication Enabled"))
        Assert.Equal("False", Section.ReadConfigurationEntry("ValidateOnSave"))
        ' ValidateOnPrint was not touched and keeps its default "True".
        Assert.Equal("True", Section.ReadConfigurationEntry("ValidateOnPrint"))
    End Sub

    <Fact>
    Public Sub F3_The_first_read_creates_the_default_settings()
        ' The constructor removed the key, so the read below is the first one.
        Assert.Null(Registry.CurrentUser.OpenSubKey(SettingsKey))

        Assert.Equal("False", Section.ReadConfigurationEntry("Authentication Enabled"))

        Dim key = Registry.CurrentUser.OpenSubKey(SettingsKey)
        ' The six defaults, in order: Authentication and Freeze off; hashing the whole document
        ' and validating on save and on print on; validating on close off.
        Assert.Equal({"False", "False", "True", "True", "True", "False"},
                     {"Authentication Enabled", "Freeze Document", "HashWholeDocument", "ValidateOnSave", "ValidateOnPrint", "ValidateOnClose"}.Select(Function(n) CStr(key.GetValue(n))))
    End Sub

    <Fact>
    Public Sub F4_Verify_All_Signatures_names_the_signed_field_whose_sections_changed()
        ShowAuthenticateWindow()
        ' The first field is bound to sections 1 and 3, the second to section 2.
        InsertField(1, 3)
        InsertField(2)
        ' The field's name in the verify message comes from AlternativeText.
        doc.InlineShapes(1).AlternativeText = "Buyer"
        Ui.Run(AddressOf Field(1).StartSign, AddressOf Ui.Sign)
        Ui.Run(AddressOf Field(2).StartSign, AddressOf Ui.Sign)
        Assert.Empty(Ui.Run(Sub() Assert.True(component.VerifyAllSigns())))

        ' Section 3 belongs only to the first field, so only "Buyer" is listed and the result is
        ' False.
        doc.Sections(3).Range.Text = "Price: 2,000 EUR"
        Dim result As Boolean = True
        Dim messages = Ui.Run(Sub() result = component.VerifyAllSigns())

        Assert.False(result)
        Assert.Equal({"The document has changed since these signatures were made:" & vbCrLf & "Buyer"}, messages)
    End Sub

    ''' <summary>
    ''' Collects what FeedGrabber sends; setting Cancelled is accepted and ignored.
    ''' </summary>
    Private Class Grabber
        Implements eSign.IGrabber
        Public Bytes As New List(Of Byte)
        Public Finished As Boolean

        Public Sub GrabBytes(ByRef NextFeed As Array) Implements eSign.IGrabber.GrabBytes
            Bytes.AddRange(CType(NextFeed, Byte()))
        End Sub

        Public Sub FinishGrab() Implements eSign.IGrabber.FinishGrab
            Finished = True
        End Sub

        Public Property OrgDocName As String Implements eSign.IGrabber.OrgDocName

        Public WriteOnly Property Cancelled As Boolean Implements eSign.IGrabber.Cancelled
            Set(value As Boolean)
            End Set
        End Property
    End Class

    <Fact>
    Public Sub F5_FeedGrabber_gives_the_digest_of_the_sections_that_the_field_names()
        Dim docInfo As eSign.IDocInfo = component
        Dim chosen As eSign.IGrabber = New Grabber With {.OrgDocName = "1,3"}
        Dim whole As eSign.IGrabber = New Grabber With {.OrgDocName = ""}

        ' The component reads the active document from the application set in the constructor, so
        ' no parent is needed.
        docInfo.FeedGrabber(chosen)
        docInfo.FeedGrabber(whole)

        ' Sections 1 and 3 each end with vbCr, giving "Terms" & vbCr & "Price" & vbCr. An empty
        ' list hashes the full content text.
        Assert.Equal(Digest("Terms" & vbCr & "Price" & vbCr), CType(chosen, Grabber).Bytes.ToArray())
        Assert.Equal(Digest(doc.Content.Text), CType(whole, Grabber).Bytes.ToArray())
        Assert.True(CType(chosen, Grabber).Finished)
        ' DocID is the document's file path, not the section list.
        Assert.Equal(file, docInfo.DocID(chosen))
        Assert.Equal(1, docInfo.Version)
    End Sub

    <Fact>
    Public Sub GetSections_reads_empty_single_and_listed_sections()
        ' An empty list gives Nothing here, and a single number comes back as a Double.
        Assert.Null(Section.GetSections(""))
        Dim one As Object() = Section.GetSections("4")
        Dim three As Object() = Section.GetSections("3,5,7")

        Assert.Equal({Nothing, 4.0}, one)
        ' A comma list comes back as strings after an empty first slot.
        Assert.Equal({Nothing, "3", "5", "7"}, three)
    End Sub
End Class
