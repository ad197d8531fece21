Imports System.IO
Imports System.Xml.Linq
Imports Extensibility
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports VeldaTixOfficeAddIn

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ConnectTests
    Implements IDisposable

    ''' <summary>
    ''' This is the key that GetKeyValue reads under HKEY_CURRENT_USER. The constructor and Dispose
    ''' both delete the whole tree, so each case starts with no settings stored.
    ''' </summary>
    Private Const SettingsKey As String = "Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word"
    Private Const NotInstalled As String = "Some of the components of VeldaTix Desktop are not installed properly." & vbCrLf & "Run the VeldaTix Desktop setup again and repair the installation."

    ''' <summary>
    ''' GetTempFileName creates an empty file. StartWord or StartExcel then overwrites it with
    ''' content.
    ''' </summary>
    Private ReadOnly file As String = Path.GetTempFileName()
    ''' <summary>
    ''' Each case gets its own Connect, so no state set through one case's calls reaches another.
    ''' </summary>
    Private ReadOnly addIn As New Connect()
    Private word As Word.Application
    Private excel As Excel.Application
    Private doc As Word.Document

    Public Sub New()
        ' Passing False to DeleteSubKeyTree means nothing is thrown when the key is already
        ' absent.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the host that the case started is non-Nothing, so only that host is quit.
        If word IsNot Nothing Then word.Quit()
        If excel IsNot Nothing Then excel.Quit()
        IO.File.Delete(file)
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    ''' <summary>
    ''' Its properties are never set and stay Nothing. It exists only to be passed as the control
    ''' argument that the ribbon callbacks take.
    ''' </summary>
    Private Class RibbonControl
        Implements IRibbonControl
        Public ReadOnly Property Id As String Implements IRibbonControl.Id
        Public ReadOnly Property Context As Object Implements IRibbonControl.Context
        Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
    End Class

    Private ReadOnly Button As New RibbonControl()

    ''' <summary>Starts the Word stand-in with a document of three sections and connects the add-in, as Office does.</summary>
    Private Sub StartWord()
        ' Two break lines split the file into three sections, so Sections(1) to Sections(3) hold
        ' Terms, Goods and Price.
        IO.File.WriteAllText(file, "Terms" & vbLf & "--- section break ---" & vbLf & "Goods" & vbLf & "--- section break ---" & vbLf & "Price")
        word = New Word.Application()
        doc = word.Documents.Open(file)
        Connect(word)
    End Sub

    Private Sub StartExcel()
        ' The bracketed lines head the two sheets, Orders and Notes, and each sheet holds one line
        ' below its header.
        IO.File.WriteAllLines(file, {"[Orders]", "Chairs,12", "[Notes]", "Monday"})
        excel = New Excel.Application()
        excel.Workbooks.Open(file)
        Connect(excel)
    End Sub

    Private Sub Connect(ByVal application As Object)
        Dim custom As Array = New Object() {}
        ' OnConnection runs before OnStartupComplete, the order in which Office calls them. Both
        ' calls get an empty custom array.
        CType(addIn, IDTExtensibility2).OnConnection(application, ext_ConnectMode.ext_cm_Startup, addIn, custom)
        CType(addIn, IDTExtensibility2).OnStartupComplete(custom)
    End Sub

    Private Function Ribbon() As XElement
        ' The root is the customUI element. Its namespace is the one needed to find the button
        ' elements.
        Return XDocument.Parse(CType(addIn, IRibbonExtensibility).GetCustomUI("")).Root
    End Function

    Private Function Field(ByVal index As Integer) As eSign.eSignObj
        ' The index is 1-based, as with InlineShapes.
        Return CType(doc.InlineShapes(index).OLEFormat.Object, eSign.eSignObj)
    End Function

    Private Sub SignField(ByVal index As Integer)
        ' StartSign opens the signing window, which Ui.Sign answers.
        Ui.Run(AddressOf Field(index).StartSign, AddressOf Ui.Sign)
    End Sub

    Private Sub SetSetting(ByVal name As String, ByVal value As String)
        Registry.CurrentUser.CreateSubKey(SettingsKey).SetValue(name, value)
    End Sub

    <Theory>
    <InlineData("Word", "MSWordInsertSignatureField MSWordSignSignatureField MSWordVerifyAllSignatures MSWordProtectDocument MSWordConfiguration MSWordPreferences")>
    <InlineData("Excel", "MSExcelInsertSignatureField MSExcelPreferences")>
    Public Sub E1_The_host_gets_its_own_ribbon_whose_buttons_call_Connects_callbacks(ByVal host As String, ByVal callbacks As String)
        If host = "Word" Then StartWord() Else StartExcel()

        Dim ui As XElement = Ribbon()
        ' The onAction attribute of each button is read in document order, so the test also fixes
        ' the order of the buttons.
        Dim actions = ui.Descendants(ui.Name.Namespace + "button").Select(Function(b) CStr(b.Attribute("onAction"))).ToArray()

        Assert.Equal(callbacks.Split(" "c), actions)
        ' Each callback must be a public method of Connect whose only parameter is an
        ' IRibbonControl.
        Assert.All(actions, Sub(a) Assert.Equal({GetType(IRibbonControl)}, GetType(Connect).GetMethod(a).GetParameters().Select(Function(p) p.ParameterType)))
        Assert.Equal("GetImage", CStr(ui.Attribute("loadImage")))
    End Sub

    <Fact>
    Public Sub E2_Every_ribbon_image_has_its_icon_and_goes_to_the_picture_conversion_that_Mono_lacks()
        StartWord()
        Dim ui As XElement = Ribbon()

        For Each image In ui.Descendants(ui.Name.Namespace + "button").Select(Function(b) CStr(b.Attribute("image")))
            ' GetImage ends in NotImplementedException for every button's image name. The icon
            ' resources are therefore checked directly below.
            Assert.Throws(Of NotImplementedException)(Function() addIn.GetImage(image))
        Next
        ' All six icon resources must be 32 by 32 pixels.
        Assert.All({Global.VeldaTixOfficeAddIn.My.Resources.Insert, Global.VeldaTixOfficeAddIn.My.Resources.Preferences, Global.VeldaTixOfficeAddIn.My.Resources.Sign, Global.VeldaTixOfficeAddIn.My.Resources.Configuration2, Global.VeldaTixOfficeAddIn.My.Resources.ProtectDocument, Global.VeldaTixOfficeAddIn.My.Resources.VerifyAllSignatures2},
                   Sub(icon) Assert.Equal(New Size(32, 32), icon.Size))
    End Sub

    <Fact>
    Public Sub E3_Insert_Signature_Field_inserts_a_field_through_esWord()
        StartWord()

        addIn.MSWordInsertSignatureField(Button)

        Assert.Equal(1, doc.InlineShapes.Count)
        ' This is the same ProgID that eSignWord gives as ClassType when it inserts a field.
        Assert.Equal("eSign.eSignObj.1", doc.InlineShapes(1).OLEFormat.ProgID)
    End Sub

    <Fact>
    Public Sub E3_Sign_Signature_Field_renumbers_the_fields_lists_the_unsigned_selects_and_signs_the_chosen_one()
        StartWord()
        For i = 1 To 3
            addIn.MSWordInsertSignatureField(Button)
        Next
        ' Three fields are inserted and only the first is signed, so two are left unsigned for the
        ' list.
        SignField(1)
        Dim listed() As String = Nothing
        Dim selected As Word.InlineShape = Nothing

        ' Two windows open in turn: first the signatures list, then the signing window, which
        ' Ui.Sign answers.
        Ui.Run(Sub() addIn.MSWordSignSignatureField(Button),
            Sub(w)
                ' _lstSignatures is a non-public field of the form, read through Ui.Field.
                Dim list = Ui.Field(Of ListBox)(w, "_lstSignatures")
                listed = list.Items.Cast(Of String)().ToArray()
                ' The list holds only Signature2 and Signature3, so index 1 is Signature3. Word's
                ' selection is read right after choosing it, before Sign is pressed.
                list.SelectedIndex = 1
                selected = word.Selection.SelectedShape
                Ui.Press(w, "Sign")
            End Sub,
            AddressOf Ui.Sign)

        ' Inserting a field renumbers the names in document order, as Signature1 to Signature3.
        Assert.Equal({"Signature1", "Signature2", "Signature3"}, doc.InlineShapes.Cast(Of Word.InlineShape)().Select(Function(s) s.AlternativeText))
        Assert.Equal({"Signature2", "Signature3"}, listed)
        Assert.Same(doc.InlineShapes(3), selected)
        ' Only field 2 is left unsigned, because the third field was chosen.
        Assert.Equal({1, 0, 1}, {Field(1).IsSigned, Field(2).IsSigned, Field(3).IsSigned})
    End Sub

    <Fact>
    Public Sub E3_Sign_Signature_Field_with_no_unsigned_field_says_so()
        StartWord()
        addIn.MSWordInsertSignatureField(Button)
        SignField(1)

        ' No answers are given, so the only window allowed is the message box.
        Dim messages = Ui.Run(Sub() addIn.MSWordSignSignatureField(Button))

        Assert.Equal({"There are no unsigned Signature Fields to Sign."}, messages)
    End Sub

    <Fact>
    Public Sub E3_Protect_Document_Configuration_and_Preferences_open_their_dialogs()
        StartWord()
        Dim titles As New List(Of String)
        ' Each dialog has its title recorded and is then cancelled, so none of them changes the
        ' document.
        Dim answer = Sub(w As Form)
                         titles.Add(w.Text)
                         Ui.Press(w, "Cancel")
                     End Sub

        Ui.Run(Sub() addIn.MSWordProtectDocument(Button), answer)
        Ui.Run(Sub() addIn.MSWordConfiguration(Button), answer)
        Ui.Run(Sub() addIn.MSWordPreferences(Button), answer)

        Assert.Equal({"Protect Document", "VeldaTix for MS Word - Configuration", "VeldaTix Preferences"}, titles)
    End Sub

    <Fact>
    Public Sub E3_Verify_All_Signatures_reports_success_and_leaves_a_changed_field_to_esWord()
        StartWord()
        addIn.MSWordInsertSignatureField(Button)
        SignField(1)

        Dim verified = Ui.Run(Sub() addIn.MSWordVerifyAllSignatures(Button))
        ' Replacing the text of section 2 changes the text that FeedGrabber hashes, so Signature1
        ' no longer verifies.
        doc.Sections(2).Range.Text = "Goods: none"
        Dim changed = Ui.Run(Sub() addIn.MSWordVerifyAllSignatures(Button))

        Assert.Equal({"Signature(s) verified successfully."}, verified)
        ' The heading, vbCrLf and the field's name come from VerifyAllSigns in esWord, which names
        ' each changed field in one message.
        Assert.Equal({"The document has changed since these signatures were made:" & vbCrLf & "Signature1"}, changed)
    End Sub

    <Fact>
    Public Sub E4_Excel_Insert_Signature_Field_and_Preferences()
        StartExcel()
        Dim titles As New List(Of String)

        ' The Authenticate window is answered with OK, after which one OLE object is expected on
        ' the active sheet.
        Ui.Run(Sub() addIn.MSExcelInsertSignatureField(Button), Sub(w)
                                                                     titles.Add(w.Text)
                                                                     Ui.Press(w, "OK")
                                                                 End Sub)
        Ui.Run(Sub() addIn.MSExcelPreferences(Button), Sub(w)
                                                           titles.Add(w.Text)
                                                           Ui.Press(w, "Cancel")
                                                       End Sub)

        Assert.Equal({"Authenticate", "VeldaTix Preferences"}, titles)
        Assert.Equal(1, CType(excel.ActiveSheet, Excel.Worksheet).OLEObjects.Count)
    End Sub

    <Theory>
    <InlineData("ValidateOnSave")>
    <InlineData("ValidateOnPrint")>
    Public Sub E5_Saving_and_printing_verify_the_signatures_only_when_the_setting_is_True(ByVal setting As String)
        StartWord()
        addIn.MSWordInsertSignatureField(Button)
        SignField(1)
        ' Section 1 is changed after signing, so any verification that runs reports Signature1.
        doc.Sections(1).Range.Text = "Other terms"
        ' The document is not printed: a handler after the add-in's cancels.
        Dim keepPrinting As Word.ApplicationEvents4_DocumentBeforePrintEventHandler = Sub(d As Word.Document, ByRef cancel As Boolean) cancel = True
        ' This handler runs after the add-in's handler and cancels, so the add-in still verifies
        ' but nothing is printed.
        AddHandler word.DocumentBeforePrint, keepPrinting
        Dim act As Action = If(setting = "ValidateOnSave", New Action(AddressOf doc.Save), AddressOf doc.PrintOut)

        ' With the setting "False", saving or printing shows no message. Only "True" makes the
        ' add-in verify.
        SetSetting(setting, "False")
        Dim off = Ui.Run(act)
        SetSetting(setting, "True")
        Dim [on] = Ui.Run(act)
        SetSetting(setting, "False")
        RemoveHandler word.DocumentBeforePrint, keepPrinting

        Assert.Empty(off)
        Assert.Equal({"The document has changed since these signatures were made:" & vbCrLf & "Signature1"}, [on])
    End Sub

    <Fact>
    Public Sub E5_GetKeyValue_reads_a_setting_and_gives_False_and_empty_for_a_missing_one()
        ' The value starts as "x", so the empty result shows that GetKeyValue clears KeyVal when
        ' the key is missing. The constructor has already deleted that key.
        Dim value As String = "x"
        Assert.False(GetKeyValue(SettingsKey, "ValidateOnSave", value))
        Assert.Equal("", value)

        SetSetting("ValidateOnSave", "True")

        Assert.True(GetKeyValue(SettingsKey, "ValidateOnSave", value))
        Assert.Equal("True", value)
    End Sub

    <Fact>
    Public Sub E6_A_component_that_cannot_be_created_gives_the_not_installed_message()
        StartExcel()
        Dim component As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "esExcel.dll")
        ' Moving esExcel.dll away stops the component from being created. Finally moves it back
        ' even if Ui.Run throws, so later cases find it.
        IO.File.Move(component, component & ".away")
        Dim messages As List(Of String)
        Try
            messages = Ui.Run(Sub() addIn.MSExcelInsertSignatureField(Button))
        Finally
            IO.File.Move(component & ".away", component)
        End Try

        Assert.Equal({NotInstalled}, messages)
        ' The failed creation leaves the sheet with no OLE object.
        Assert.Equal(0, CType(excel.ActiveSheet, Excel.Worksheet).OLEObjects.Count)
    End Sub
End Class
