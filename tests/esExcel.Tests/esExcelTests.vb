Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports esExcel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the Excel signing component against a live Excel application. Each test gets a fresh
''' workbook read from a temp file with three sheets: Orders, Notes and Totals. Sheet 3 sums prices
''' from sheet 1, and sheet 2 is plain text, so changes to sheet 2 show whether a sheet left out of
''' the signature is really left out. SignNow gives the component the shared application and returns
''' the list of strings that the tests check as the messages shown. Digest and the Grabber class
''' drive the component's IDocInfo side directly, with no signing window.
''' </summary>
Public Class esExcelTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own temp file and Excel
    ''' application, and Dispose removes both.
    ''' </summary>
    Private ReadOnly file As String = Path.GetTempFileName()
    Private ReadOnly app As New Excel.Application()
    Private book As Excel.Workbook

    Public Sub New()
        ' Each bracketed line starts a new sheet. Sheet 3's formula reads sheet 1, but the tests
        ' that change one sheet look only at that sheet's effect.
        Open("[Orders]", "Item,Quantity,Price", "Chairs,12,=B2*50", "Tables,3,=B3*200", "[Notes]", "Deliver on Monday", "[Totals]", "Sum,=SUM(Orders!C2:C3)")
    End Sub

    Private Sub Open(ByVal ParamArray lines() As String)
        ' The file is overwritten in place, so a test that calls Open again replaces this content
        ' before Excel reads it.
        IO.File.WriteAllLines(file, lines)
        book = app.Workbooks.Open(file)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Excel is quit before the file is deleted, so the workbook no longer holds the file open
        ' when the delete runs.
        app.Quit()
        IO.File.Delete(file)
    End Sub

    Private Function Sheet(ByVal index As Integer) As Excel.Worksheet
        ' Sheet indexes are 1-based, as in Excel's Sheets collection.
        Return CType(book.Sheets(index), Excel.Worksheet)
    End Function

    Private Function Cell(ByVal index As Integer, ByVal row As Integer, ByVal column As Integer) As Excel.Range
        Return CType(Sheet(index).Cells(row, column), Excel.Range)
    End Function

    ''' <summary>Ticks sheets in the Authenticate window as a user does: select, then check.</summary>
    Private Shared Sub Choose(ByVal window As Form, ByVal ParamArray sheets() As Integer)
        Dim list = Ui.Field(Of CheckedListBox)(window, "_lstSections")
        For Each s In sheets
            ' The list is 0-based but sheets are 1-based. Selecting before checking copies the
            ' order a user clicks in, which is what the "stays checked" tests depend on.
            list.SetSelected(s - 1, True)
            list.SetItemChecked(s - 1, True)
        Next
        Ui.Press(window, "OK")
    End Sub

    Private Function SignNow(ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim component As New eSignExcel()
        ' The component must be given the application before SignNow runs, because it works on
        ' that application's active workbook.
        component.SetMSExcelObject(app)
        Return Ui.Run(AddressOf component.SignNow, answers)
    End Function

    <Fact>
    Public Sub H1_SignNow_adds_a_signature_control_bound_to_the_chosen_sheets()
        ' With sheet 2 active, the test can check that the control lands on the active sheet and
        ' that the active sheet is the same afterwards.
        Sheet(2).Activate()

        Dim messages = SignNow(Sub(w) Choose(w, 1, 3))

        Assert.Empty(messages)
        Dim ole As Excel.OLEObject = Sheet(2).OLEObjects(1)
        Assert.Equal("eSignControl1", ole.Name)
        Assert.Equal("YOUR_APP_ID", ole.Object.AppID)
        ' TagData holds the chosen sheet numbers as a comma list. Ticking sheets 1 and 3 gives
        ' "1,3".
        Assert.Equal("1,3", ole.Object.TagData)
        Assert.Same(Sheet(2), book.ActiveSheet)
    End Sub

    <Fact>
    Public Sub H1_SignNow_refuses_a_sheet_whose_drawing_objects_are_protected()
        ' Protect with no arguments includes drawing objects, which SignNow checks for before it
        ' inserts a control.
        Sheet(1).Protect()

        Dim messages = SignNow()

        Assert.Equal({"The drawing objects of this sheet are protected. Unprotect the sheet to insert a signature field."}, messages)
        Assert.Equal(0, Sheet(1).OLEObjects.Count)
    End Sub

    <Fact>
    Public Sub H1_In_a_one_sheet_workbook_the_refresh_adds_and_deletes_a_sheet()
        ' Open replaces the shared temp file's content, and book is pointed at the new one-sheet
        ' workbook.
        book = Nothing
        Open("[Only]", "a,b")

        SignNow(Sub(w) Ui.Press(w, "OK"))

        Assert.Equal(1, book.Sheets.Count)
        Assert.Equal("Only", Sheet(1).Name)
        ' Pressing OK with nothing ticked gives an empty TagData, and the tests treat this as the
        ' whole workbook.
        Assert.Equal("", Sheet(1).OLEObjects(1).Object.TagData)
    End Sub

    <Fact>
    Public Sub H1_Whole_Workbook_stays_checked_over_a_tick_and_a_later_selection()
        Dim messages = SignNow(Sub(w)
                                   Dim list = Ui.Field(Of CheckedListBox)(w, "_lstSections")
                                   list.SetSelected(0, True)
                                   list.SetItemChecked(0, True)
                                   list.SetSelected(2, True)
                                   Ui.Field(Of CheckBox)(w, "_chkWholeDoc").CheckState = CheckState.Checked
                                   Ui.Press(w, "OK")
                                   ' If OK left the window open, Cancel closes it, so the TagData
                                   ' assertion decides the test.
                                   If w.Visible Then Ui.Press(w, "&Cancel")
                               End Sub)

        Assert.Empty(messages)
        ' Checking Whole Workbook after ticking and selecting still gives empty TagData, not "1".
        Assert.Equal("", Sheet(1).OLEObjects(1).Object.TagData)
    End Sub

    <Fact>
    Public Sub H1_Cancel_adds_nothing()
        SignNow(Sub(w) Ui.Press(w, "&Cancel"))

        Assert.Equal(0, Sheet(1).OLEObjects.Count)
    End Sub

    <Fact>
    Public Sub H1_F1_in_the_Authenticate_window_shows_its_help()
        Dim messages = SignNow(Sub(w)
                                   ' F1 is sent to the list. The test expects one message that
                                   ' begins with the help title.
                                   Ui.Key(Ui.Field(Of CheckedListBox)(w, "_lstSections"), Keys.F1)
                                   Ui.Press(w, "&Cancel")
                               End Sub)

        Assert.Single(messages)
        Assert.StartsWith("Authenticate sheets : ", messages(0))
    End Sub

    <Fact>
    Public Sub H1_A_signed_control_verifies_until_one_of_its_sheets_changes()
        SignNow(Sub(w) Choose(w, 1, 3))
        Dim ole As Excel.OLEObject = Sheet(1).OLEObjects(1)
        ' Signing goes through the OLE object's Verb, and Ui.Sign is given as the answer for the
        ' window it opens.
        Ui.Run(AddressOf ole.Verb, AddressOf Ui.Sign)
        Assert.Equal(1, ole.Object.IsSigned)
        ' VerifyDocument returns 0 while the sheets named in TagData ("1,3") are unchanged.
        Assert.Equal(0, ole.Object.VerifyDocument())

        ' Sheet 2 is not in "1,3", so changing it must not break the signature.
        Cell(2, 1, 1).Value = "Deliver on Tuesday"
        Assert.Equal(0, ole.Object.VerifyDocument())

        Cell(3, 1, 1).Value = "Total"
        ' Sheet 3 is bound, so changing its first cell makes VerifyDocument return 1.
        Assert.Equal(1, ole.Object.VerifyDocument())
    End Sub

    ''' <summary>
    ''' Collects what FeedGrabber sends: every chunk passed to GrabBytes is added to Bytes, and
    ''' FinishGrab sets Finished.
    ''' </summary>
    Private Class Grabber
        Implements eSign.IGrabber
        ''' <summary>
        ''' DocID uses Parent to tell a workbook from any other object.
        ''' </summary>
        Public Parent As Object
        Public Bytes As New List(Of Byte)
        Public Finished As Boolean

        Public Function GetParent() As Object Implements eSign.IGrabber.GetParent
            Return Parent
        End Function

        Public Sub GrabBytes(ByRef NextFeed As Array) Implements eSign.IGrabber.GrabBytes
            Bytes.AddRange(CType(NextFeed, Byte()))
        End Sub

        Public Sub FinishGrab() Implements eSign.IGrabber.FinishGrab
            Finished = True
        End Sub

        Public Property OrgDocName As String Implements eSign.IGrabber.OrgDocName
    End Class

    ''' <summary>
    ''' OrgDocName carries the sheet list, the same comma form as TagData, and an empty string
    ''' stands for the whole workbook.
    ''' </summary>
    Private Function Digest(Optional ByVal sheets As String = "1,3") As Byte()
        Dim grabber As New Grabber With {.Parent = book, .OrgDocName = sheets}
        ' A fresh component is used here with no application set; the workbook comes only from the
        ' grabber's Parent.
        CType(New eSignExcel(), eSign.IDocInfo).FeedGrabber(grabber)
        Assert.True(grabber.Finished)
        Return grabber.Bytes.ToArray()
    End Function

    <Theory>
    <InlineData("name")>
    <InlineData("visibility")>
    <InlineData("formula")>
    <InlineData("text")>
    <InlineData("hidden row")>
    <InlineData("interior colour")>
    <InlineData("font colour")>
    Public Sub H2_The_digest_changes_with_each_kind_of_content_of_a_hashed_sheet(ByVal kind As String)
        Dim before = Digest()
        ' The digest is 16 bytes long.
        Assert.Equal(16, before.Length)

        ' Each case changes one property of sheet 1 or sheet 3, both of which are in "1,3".
        ' Cell(1, 3, 3) is the first price formula, C3.
        Select Case kind
            Case "name" : Sheet(3).Name = "Sums"
            Case "visibility" : Sheet(1).Visible = Excel.XlSheetVisibility.xlSheetHidden
            Case "formula" : Cell(1, 3, 3).Formula = "=B2*60"
            Case "text" : Cell(1, 2, 1).Value = "Stools"
            Case "hidden row" : Cell(1, 2, 1).Rows.Hidden = True
            Case "interior colour" : Cell(1, 2, 2).Interior.Color = 255
            Case "font colour" : Cell(1, 1, 1).Font.Color = 255
        End Select

        Assert.NotEqual(before, Digest())
    End Sub

    <Fact>
    Public Sub H2_The_digest_ignores_unhashed_sheets_and_signature_controls()
        Dim before = Digest()

        ' Sheet 2 is left out of "1,3", and a control added to sheet 3 must not change sheet 3's
        ' digest.
        Cell(2, 1, 1).Value = "Deliver on Tuesday"
        Sheet(3).OLEObjects.Add(ClassType:="eSign.eSignControl")

        Assert.Equal(before, Digest())
        ' With an empty list, sheet 2 is hashed too, so the earlier change to it now changes the
        ' digest.
        Assert.NotEqual(before, Digest(""))
    End Sub

    <Fact>
    Public Sub H2_A_hashed_sheet_that_is_gone_fails_the_grab_instead_of_grabbing_the_rest()
        ' Sheet 4 does not exist in this three-sheet workbook.
        Dim grabber As New Grabber With {.Parent = book, .OrgDocName = "1,4"}

        Dim messages = Ui.Run(Sub() Assert.ThrowsAny(Of Exception)(Sub() CType(New eSignExcel(), eSign.IDocInfo).FeedGrabber(grabber)))

        ' The error shows up as exactly this one message, and no bytes for sheet 1 are sent before
        ' it.
        Assert.Equal({"9 : Subscript out of range"}, messages)
        Assert.Empty(grabber.Bytes)
        ' The status bar is reset even when the grab fails.
        Assert.Null(app.StatusBar)
    End Sub

    <Fact>
    Public Sub H2_DocID_is_the_sheets_of_a_workbook_and_nothing_for_another_parent()
        Dim docInfo As eSign.IDocInfo = New eSignExcel()

        Assert.Equal("1,3", docInfo.DocID(New Grabber With {.Parent = book, .OrgDocName = "1,3"}))
        ' A worksheet Parent gives Nothing, while a workbook gives the sheet list back unchanged.
        Assert.Null(docInfo.DocID(New Grabber With {.Parent = Sheet(1), .OrgDocName = "1,3"}))
        Assert.Equal(1, docInfo.Version)
    End Sub

    <Fact>
    Public Sub GetSheets_reads_empty_single_and_listed_sheets()
        Dim component As New eSignExcel()
        component.SetMSExcelObject(app)
        ' GetSheets is private, so it is reached through reflection.
        Dim getSheets = GetType(eSignExcel).GetMethod("GetSheets", BindingFlags.Instance Or BindingFlags.NonPublic)

        ' The empty list expands to every sheet as Short values 1 to 3, after an empty first slot.
        Assert.Equal({Nothing, 1S, 2S, 3S}, CType(getSheets.Invoke(component, {""}), Object()))
        ' A single number comes back as a Double, and a comma list comes back as strings, each
        ' after an empty first slot.
        Assert.Equal({Nothing, 2.0}, CType(getSheets.Invoke(component, {"2"}), Object()))
        Assert.Equal({Nothing, "1", "3"}, CType(getSheets.Invoke(component, {"1,3"}), Object()))
    End Sub
End Class
