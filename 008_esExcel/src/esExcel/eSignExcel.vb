Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace esExcel
<ProgId("esExcel.eSignExcel")> Public Class eSignExcel
    Implements eSign.IDocInfo

    Private Found As Object, hWnds() As Integer, HCon As Integer
    Private First_Hash() As Byte = New Byte(15) {}
    Private IsFirstHash As Boolean
    Private instexcel As Excel.Application

    Private tt As Int16
    Private CurrentSheetIndex As Int16, PrevProtectedSheetsFound As Boolean
    Dim ArrProsheets() As Object, StrXlName As String
    Private md5Crypto As New MD5CryptoServiceProvider
    Private Sub eSign()

        On Error GoTo ErrHandler

        Dim Message As String
        If Found > 1 Then

            ' The resource key is built as "str" followed by lngLangIndex plus an offset, because
            ' + binds tighter than &. With lngLangIndex = 100 from the constructor, this line
            ' reads "str109" and the caption reads "str112".
            Message = My.Resources.ResourceManager.GetString("str" & lngLangIndex + 9)
            MsgBox(Message, MsgBoxStyle.Critical, My.Resources.ResourceManager.GetString("str" & lngLangIndex + 12))
            Exit Sub
        End If
        If instexcel.ActiveWorkbook Is Nothing Then
            Exit Sub
        End If

        ' Signing stops if the active sheet protects drawing objects, because the signature
        ' control is added to that sheet as an OLE object.
        If instexcel.ActiveWorkbook.Sheets(instexcel.ActiveWorkbook.ActiveSheet.Name).ProtectDrawingObjects Then
            MsgBox(My.Resources.ResourceManager.GetString("str" & lngLangIndex + 10), MsgBoxStyle.Critical, My.Resources.ResourceManager.GetString("str" & lngLangIndex + 12))
            Exit Sub
        End If

        ' The dialog decides whether signing goes on. If its ShowESign flag is False, or Cancelled
        ' is set, nothing is inserted into the workbook.
        Dim sectionsfrm As New frmSections
        sectionsfrm.ShowDialog()

        If sectionsfrm.ShowESign = False Then
            Exit Sub
        End If
        frmSheetsShown = True
        If Cancelled Then Exit Sub

        Dim strGuid As String, oleObject As Excel.OLEObject
        Dim shIndex As Int16

        strGuid = "YOUR_APP_ID"

        ' The control gets the application id and StrSheets as TagData, so the sheet selection
        ' that InitialHash later reads through GetSheets is stored with the signature.
        oleObject = instexcel.ActiveWorkbook.ActiveSheet.OLEObjects.Add(ClassType:="eSign.eSignControl")
        oleObject.Object.AppID = strGuid
        oleObject.Object.TagData = StrSheets
        oleObject.Select()

        ' With several sheets, switching to any other sheet and back leaves the signed sheet
        ' active again. GetOtherSheet supplies the first index that differs from the current one.
        If instexcel.ActiveWorkbook.Sheets.Count > 1 Then

            shIndex = instexcel.ActiveWorkbook.ActiveSheet.Index()
            instexcel.ActiveWorkbook.Worksheets(GetOtherSheet(shIndex)).Activate()
            instexcel.ActiveWorkbook.Worksheets(shIndex).Activate()

        ElseIf instexcel.ActiveWorkbook.Sheets.Count = 1 Then

            ' A protected workbook structure does not allow a sheet to be added, so the activation
            ' switch is skipped in that case.
            If instexcel.ActiveWorkbook.ProtectStructure = True Then

            Else

                Dim DisplayAlerts As Boolean
                DisplayAlerts = instexcel.Application.DisplayAlerts
                ' With a single sheet, a temporary sheet is appended so the same away-and-back
                ' switch can happen. It is then deleted with alerts turned off, so no confirmation
                ' prompt appears, and the user's DisplayAlerts setting is restored afterwards.
                instexcel.ActiveWorkbook.Worksheets.Add(After:=instexcel.ActiveWorkbook.Worksheets(instexcel.ActiveWorkbook.Worksheets.Count))

                instexcel.ActiveWorkbook.Worksheets(2).Activate()
                instexcel.ActiveWorkbook.Worksheets(1).Activate()
                instexcel.DisplayAlerts = False
                instexcel.ActiveWorkbook.Worksheets(2).Delete()
                instexcel.Application.DisplayAlerts = DisplayAlerts

            End If

        End If
        Exit Sub
' On error 457 execution resumes at the next statement. Errors 457, 4198 and 91 end the routine
' silently, and any other error is shown with its number and description.
ErrHandler:

        IsFirstHash = False
        If Err.Number = 457 Then
            Resume Next
        End If

        If Err.Number <> 457 And Err.Number <> 4198 And Err.Number <> 91 Then
            MsgBox(Err.Number & vbNewLine & Err.Description, , "Error")
        End If

    End Sub
    ''' <summary>
    ''' SignNow is the public entry point for inserting a signature. It needs instexcel to be set
    ''' first, either by SetMSExcelObject or by an earlier FeedGrabber call.
    ''' </summary>
    Public Sub SignNow()
        eSign()
    End Sub
    ''' <summary>
    ''' The constructor marks the first hash as pending and selects the resource block at 100, which
    ''' every message key is offset from.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        IsFirstHash = True
        lngLangIndex = 100
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        instexcel = Nothing
    End Sub
    ''' <summary>
    ''' The document id is the grabber's original document name, but only when its parent is an
    ''' Excel workbook. For any other parent it is vbNullString.
    ''' </summary>
    Private Function DocID(ByRef SignObj As eSign.IGrabber) As String Implements eSign.IDocInfo.DocID
        If TypeOf SignObj.GetParent Is Excel.Workbook Then
            Return SignObj.OrgDocName
        Else
            Return vbNullString
        End If

    End Function
    ''' <summary>
    ''' FeedGrabber hands the grabber a 16-byte digest. It reuses a digest already stored in
    ''' HasherCollection under the workbook's full name; otherwise it computes a fresh one with
    ''' InitialHash.
    ''' </summary>
    Private Sub FeedGrabber(ByRef SignObj As eSign.IGrabber) Implements eSign.IDocInfo.FeedGrabber
        Dim imageFullName As String, Message As String
        If Found > 1 Then

            Message = My.Resources.ResourceManager.GetString("str" & lngLangIndex + 13)
            MsgBox(Message, MsgBoxStyle.Critical, My.Resources.ResourceManager.GetString("str" & lngLangIndex + 12))
            Exit Sub
        End If
        imageFullName = SignObj.OrgDocName

        ' Whatever instance SetMSExcelObject supplied, the running Excel instance is taken here.
        instexcel = GetObject(, "Excel.Application")
        instexcel.StatusBar = "Photographing the information..."

        ' If the collection has no entry for the key, error 5 jumps straight to HashLookedUp. If
        ' the lookup succeeds, execution falls through to the label with Err.Number still 0 and
        ' takes the stored-hash branch. StrXlName is filled only once, so later calls reuse the
        ' first workbook name as the key.
        On Error GoTo HashLookedUp
        If StrXlName = "" Then
            StrXlName = SignObj.GetParent.FullName
        End If
        Dim i As Int16
        Dim hashC1 As eSignExcel = HasherCollection(StrXlName)

HashLookedUp:
        Dim SerializedHash As String
        Dim Srn_arr() As Byte
        If Err.Number = 5 Then
            md5Crypto.Initialize()
            Dim SavedSheets As Object, Sheets() As Object
            ' StrSheets is set from the grabber's document name, so GetSheets and InitialHash work
            ' on the sheet list that name encodes.
            StrSheets = imageFullName
            Sheets = GetSheets(StrSheets)

            InitialHash()

            For i = 0 To 15
                SerializedHash = SerializedHash & Hex(First_Hash(i))
            Next i
            SerializedHash = String.Empty
            Dim PassedString As String = "Final Text"
            Dim byteSource As Byte() = Encoding.Unicode.GetBytes(PassedString)
            ' The count argument is 0, so none of byteSource's bytes enter the hash. The digest
            ' therefore covers exactly the sequence of DoUpdate calls made by InitialHash.
            md5Crypto.TransformFinalBlock(byteSource, 0, 0)

            ' MD5 yields 16 bytes, which fills First_Hash. TheWholeHash also exposes this array.
            First_Hash = md5Crypto.Hash
            For i = 0 To 15
                SerializedHash = SerializedHash & Hex(First_Hash(i))
            Next i

            SignObj.GrabBytes(First_Hash)

        Else
            ' The stored instance's digest is passed to the grabber in place of hashing again.
            Srn_arr = VB6.CopyArray(hashC1.TheWholeHash)
            For i = 0 To 15
                SerializedHash = SerializedHash & Hex(Srn_arr(i))
            Next i

            SignObj.GrabBytes(CType(hashC1.TheWholeHash, System.Array))
            ' The entry is removed after use, so the next call for the same workbook computes a
            ' new digest.
            HasherCollection.Remove(SignObj.GetParent.FullName)

        End If

        instexcel.StatusBar = vbNullString
        SignObj.FinishGrab()
    End Sub

    ''' <summary>
    ''' The document-info format version reported to the signing component is always 1.
    ''' </summary>
    Private ReadOnly Property Version As Byte Implements eSign.IDocInfo.Version
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Callers receive a copy made by VB6.CopyArray rather than First_Hash itself.
    ''' </summary>
    Friend ReadOnly Property TheWholeHash() As Byte()
        Get
            Return VB6.CopyArray(First_Hash)
        End Get
    End Property
    ''' <summary>
    ''' Each value is converted to a string and fed as UTF-16 bytes into the running MD5 state, so
    ''' the digest depends on both the values and their order. Empty strings add nothing. For
    ''' example, "Sheet1" &amp; "SN" adds 16 bytes.
    ''' </summary>
    Private Sub DoUpdate(ByRef MyValue As Object)
        Dim sValue As String, BValue() As Byte
        sValue = CStr(MyValue)
        If sValue <> vbNullString Then
            BValue = Encoding.Unicode.GetBytes(sValue)
            md5Crypto.TransformBlock(BValue, 0, BValue.Length, Nothing, 0)
        End If
    End Sub

    ''' <summary>
    ''' InitialHash walks the selected sheets in fixed phases: names and visibility; cell formulas
    ''' and displayed text; cell values with hidden markers and colours; shape names and count;
    ''' chart sheets; embedded charts; and shape positions, fills and text. Reordering any DoUpdate
    ''' call changes every digest.
    ''' </summary>
    Private Sub InitialHash()
        Dim arrSheets() As Object, SheetNumber As Object, s As String
        Dim cFormula As Object, cText As String
        Dim cRange As Object, iRange As Object, tRang As Object, cShape As Excel.Shape
        Dim wbOriginal As Excel.Workbook, wsTempo As Excel.Worksheet, ch As Excel.Chart
        Dim cRn As Object, cCn As Object, CompText As Object, CompText1 As String
        Dim cCol As Short, DebugText As Object, i As Object, shIndex As Short
        Dim RowsCount As Integer, ColsCount As Short
        Dim Cou As Short, HiddenRows As String

        ' GetSheets returns a 1-based list; slot 0 is never read.
        arrSheets = GetSheets(StrSheets)

        Dim chtyp As Short
        Dim ce As Char, eCon As Object
        Dim wtpName As Object, shp As Object, chtyp1 As Object, shpPrefix As Object
        Dim coL As Object, sp As Object, shpIndex As Object
        Dim chrtFmla As Object, chrtSBT As Object, chrtFmla2 As String
        DebugText = ""
        instexcel = GetObject(, "excel.application")

        Dim arr1 As Object, arr As String, spInd As Short, ArrInd As Short
        Dim namePrefix As String, ColorofFont As Object
        Dim oleO As Excel.OLEObject
        Dim Scount As Short
        For spInd = 1 To UBound(arrSheets)
            shIndex = arrSheets(spInd)
            wsTempo = instexcel.ActiveWorkbook.Sheets(1)
            ' shIndex is a sheet position taken from the selection, not a sheet name.
            wsTempo = instexcel.ActiveWorkbook.Sheets(shIndex)

            '@hashing worksheet name & it's visiblity state
            DoUpdate(wsTempo.Name & "SN")
            ' The suffixes "SN", "SV", "F", "DP", "V" and "O" tag what kind of value each update
            ' carries.
            DoUpdate(wsTempo.Visible & "SV")
            '@

            instexcel.StatusBar = "Searching the entire document..."
            ' Within the cell phases any failing cell is skipped and hashing continues.
            On Error Resume Next

            '@hashing formulas & thier actual values
            RowsCount = wsTempo.UsedRange.Rows.Count
            ColsCount = wsTempo.UsedRange.Columns.Count
            ' Row and column numbers here are absolute. If the used range is B3:C4, rows 3–4 and
            ' columns 2–3 are read.
            For cRn = wsTempo.UsedRange.Row To wsTempo.UsedRange.Row + RowsCount - 1

                For cCol = wsTempo.UsedRange.Column To wsTempo.UsedRange.Column + ColsCount - 1
                    DoUpdate(wsTempo.Cells(cRn, cCol).Formula & "F")
                    DoUpdate(wsTempo.Cells(cRn, cCol).Text & "DP")
                Next

            Next
            '@

            For cRn = 1 To wsTempo.UsedRange.Rows.Count                    'rows
                For cCol = 1 To wsTempo.UsedRange.Columns.Count
                    coL = wsTempo.UsedRange.Item(cRn, cCol)
                    instexcel.StatusBar = "Searching the document for hidden rows..."

                    'Check for Hidden Rows and Columns
                    If coL <> "" And (coL.Columns.Hidden Or coL.Rows.Hidden) Then
                        DoUpdate(coL & "V")
                    ElseIf coL <> "" Then
                        DoUpdate(coL & "O")
                    End If
                    instexcel.StatusBar = "Searching for Font Color..."


                    ' Interior and font colours are hashed for every cell in the used range,
                    ' including empty ones.
                    If Not IsDBNull(coL.Interior.Color) Then
                        DoUpdate(coL.Interior.Color)
                    End If
                    If Not IsDBNull(coL.Font.Color) Then
                        DoUpdate(coL.Font.Color)
                    End If

                Next
            Next
            ' From here on, any error aborts the hash through ErrHandler.
            On Error GoTo ErrHandler
            instexcel.StatusBar = "Searching for Shapes..."
            ' Cou starts at the shape count and loses one for each OLE control whose name begins
            ' with "eSignControl". Those controls are also left out of DebugText, so inserting a
            ' signature does not change the digest.
            Cou = 0
            Cou = wsTempo.Shapes.Count
            For sp = 1 To wsTempo.Shapes.Count
                If wsTempo.Shapes(sp).Type = Microsoft.Office.Core.MsoShapeType.msoOLEControlObject Then

                    If Left(wsTempo.Shapes(sp).Name, 12) = "eSignControl" Then Cou = Cou - 1 : GoTo nextsp

                    DebugText = DebugText & wsTempo.Shapes.Item(sp).Name & " "
                Else

                    DebugText = DebugText & wsTempo.Shapes.Item(sp).Name & " "
                End If
nextsp:
            Next
            If Cou > 0 Then
                DoUpdate(Cou)
            End If
            ' DebugText is not reset per sheet, so each update hashes the names gathered so far
            ' from all earlier sheets.
            DoUpdate(DebugText)
        Next spInd
        instexcel.StatusBar = "Searching for Chart Data..."
        Dim cl As Short, Cnt As Short, Ser As Excel.Series, SerValues As Object
        Cnt = 0 : cl = 0
        ' Application.Charts covers every chart sheet of the active workbook, whether or not it is
        ' in the selection.
        cFormula = instexcel.Charts

        For Each ch In instexcel.Charts
            cText = ""
            Cnt = Cnt + 1
            cText = cText & (ch.ChartType)
            cText = cText & (ch.Name)
            cText = cText & (cFormula(ch.Name).SubType)
            If cFormula(ch.Name).HasTitle = True Then

                cText = cText & (cFormula(ch.Name).ChartTitle.Text)
            End If
            DoUpdate(cText)
        Next
        If Cnt > 0 Then
            DoUpdate(Cnt)
        End If

        ' For the listed chart types only the first series' values are concatenated; for other
        ' types every series is. CompText and CompText1 keep growing across charts, so each update
        ' includes all earlier charts' values.
        For cRn = 1 To Cnt
            cl = cFormula(cRn).ChartType
            DoUpdate(cl)

            If cl = -4102 Or cl = 70 Or cl = 68 Or cl = 71 Or cl = 69 Or cl = 5 Then
                Ser = cFormula(cRn).SeriesCollection.Item(1)
                SerValues = Ser.Values
                For cCn = 1 To UBound(SerValues)
                    CompText = CompText & SerValues(cCn)
                Next cCn
            Else
                For i = 1 To cFormula(cRn).SeriesCollection.Count
                    Ser = cFormula(cRn).SeriesCollection.Item(i)
                    SerValues = Ser.Values
                    For cCn = 1 To UBound(SerValues)
                        CompText1 = CompText1 & SerValues(cCn)
                    Next cCn
                Next
            End If
            DoUpdate(CompText)
            DoUpdate(CompText1)
        Next
#Region "Shapes in Worksheets"
        instexcel.StatusBar = "Searching for embedded charts..."
        chtyp = 0
        ' The number of shapes whose names start with "Chart" decides how many ChartObjects are
        ' hashed, counting from the first.
        For spInd = 1 To UBound(arrSheets)
            shIndex = arrSheets(spInd)
            wsTempo = instexcel.ActiveWorkbook.Sheets(1)
            wsTempo = instexcel.ActiveWorkbook.Sheets(shIndex)
            cl = 0
            For sp = 1 To wsTempo.Shapes.Count
                namePrefix = wsTempo.Shapes.Item(sp).Name
                namePrefix = Mid(namePrefix, 1, 5)
                If namePrefix = "Chart" Then
                    DoUpdate(namePrefix)
                    cl = cl + 1
                End If
            Next sp
            DoUpdate(cl)
            For sp = 1 To cl

                eCon = wsTempo.ChartObjects(sp)
                chtyp = eCon.Chart.ChartType

                DoUpdate(chtyp)
                If eCon.Chart.HasTitle Then

                    wtpName = eCon.Chart.ChartTitle.Text
                    DoUpdate(wtpName)
                End If
                chrtSBT = (eCon.Chart.SubType)
                DoUpdate(chrtSBT)

                ' The same type split applies as for chart sheets. chrtFmla and chrtFmla2
                ' accumulate across charts and across sheets.
                If chtyp = -4102 Or chtyp = 70 Or chtyp = 68 Or chtyp = 71 Or chtyp = 69 Or chtyp = 5 Then

                    Ser = eCon.Chart.SeriesCollection.Item(1)
                    SerValues = Ser.Values


                    For cCn = 1 To UBound(SerValues)
                        chrtFmla = chrtFmla & SerValues(cCn)

                    Next cCn

                Else
                    For i = 1 To eCon.Chart.SeriesCollection.Count
                        Ser = eCon.Chart.SeriesCollection.Item(i)
                        SerValues = Ser.Values
                        For cCn = 1 To UBound(SerValues)
                            chrtFmla2 = chrtFmla2 & SerValues(cCn)
                        Next cCn
                    Next
                End If

                DoUpdate(chrtFmla)
                DoUpdate(chrtFmla2)
            Next sp
        Next spInd
#End Region
        Dim tCount As Int16
        instexcel.StatusBar = "Searching for OLE Objects..."
        Dim boolIsLine As Boolean = False
        tCount = 0
        Dim HiddenColumns As String
        Dim ShCount As Int16
        For spInd = 1 To UBound(arrSheets)
            shIndex = arrSheets(spInd)
            wsTempo = instexcel.ActiveWorkbook.Sheets(1)
            wsTempo = instexcel.ActiveWorkbook.Sheets(shIndex)
            ' Signature controls are excluded by the "eSignControl" name prefix. Other OLE
            ' controls contribute only their position, while every other shape also adds its fill
            ' colours.
            If wsTempo.Shapes.Count > 0 Then
                For Scount = 1 To wsTempo.Shapes.Count
                    tCount = tCount + 1

                    If wsTempo.Shapes(Scount).Type = Microsoft.Office.Core.MsoShapeType.msoOLEControlObject Then
                        If Left(wsTempo.Shapes(Scount).Name, 12) <> "eSignControl" Then
                            DoUpdate(wsTempo.Shapes(Scount).Left)
                            DoUpdate(wsTempo.Shapes(Scount).Top)
                        End If
                    Else

                        DoUpdate(wsTempo.Shapes(Scount).Left)
                        DoUpdate(wsTempo.Shapes(Scount).Top)
                        DoUpdate(wsTempo.Shapes(Scount).Fill.ForeColor.RGB)
                        DoUpdate(wsTempo.Shapes(Scount).Fill.BackColor.RGB)

                    End If
                    ' Trimmed name prefixes of 4, 5, 7 and 8 characters decide which shapes are
                    ' Line, Chart, WordArt or Freeform.
                    shp = wsTempo.Shapes(Scount).Name
                    shpPrefix = Trim(Mid(shp, 1, 4))
                    arr1 = Trim(Mid(shp, 1, 8))
                    chtyp1 = Trim(Mid(shp, 1, 5))
                    arr = Trim(Mid(shp, 1, 7))
                    boolIsLine = wsTempo.Shapes(Scount).Connector

                    If wsTempo.Shapes(Scount).Type <> Microsoft.Office.Core.MsoShapeType.msoOLEControlObject Then
                        If arr = "WordArt" Then

                            DoUpdate(wsTempo.Shapes(Scount).TextEffect.Text)

                        Else
                            If shpPrefix <> "Line" Then
                                If arr1 <> "Freeform" Then
                                    If chtyp1 <> "Chart" Then
                                        If boolIsLine = False Then
                                            ' Reading a text frame may fail for some shapes, so
                                            ' errors are ignored for this read only. The
                                            ' accumulated s is hashed after every shape that
                                            ' reaches here.
                                            On Error Resume Next

                                            s = s & " " & wsTempo.Shapes(Scount).TextFrame.Characters.Text

                                            DoUpdate(s)
                                        End If
                                        On Error GoTo ErrHandler
                                    End If
                                End If
                            End If
                        End If
                    End If
                    shp = ""
                Next
            End If
        Next
        instexcel.StatusBar = "Completed Photographing the document."
        instexcel.StatusBar = "Ready"

        Exit Sub
' Errors are shown, the status bar is cleared, and the error is re-raised with its original
' number, source and description for the caller. Err.Clear runs only when Err.Number is 0.
ErrHandler:
        wbOriginal = Nothing
        wsTempo = Nothing

        If Err.Number Then
            MsgBox(Err.Number & " : " & Err.Description)
            instexcel.StatusBar = vbNullString
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End If
        Err.Clear()
    End Sub

    ''' <summary>
    ''' GetSheets has three cases. An empty string gives all sheets 1..Count, a string without a
    ''' comma gives one Val result, and a comma list is split. For "1,3,4", the first pass takes "1"
    ''' and leaves "3,4", the second takes "3" and leaves "4", and "4" is stored as item 3. Items in
    ''' a comma list remain strings.
    ''' </summary>
    Private Function GetSheets(ByRef StrSecVals As String) As Object


        Dim arrSections() As Object
        Dim I As Int16, TempText As String, strPart As String
        If StrSecVals = vbNullString Then
            For I = 1 To instexcel.ActiveWorkbook.Sheets.Count
                ReDim Preserve arrSections(I)
                arrSections(I) = I
            Next I
            Return VB6.CopyArray(arrSections)
        ElseIf InStr(StrSecVals, ",") = 0 Then
            ReDim Preserve arrSections(1)
            arrSections(1) = Val(StrSecVals)
            Return VB6.CopyArray(arrSections)
        End If
        TempText = StrSecVals
        For I = 1 To Len(TempText) - 1
            ReDim Preserve arrSections(I)
            strPart = Mid(TempText, 1, InStr(TempText, ",") - 1)
            arrSections(I) = strPart
            TempText = Mid(TempText, InStr(TempText, ",") + 1)
            If InStr(TempText, ",") = 0 Then
                ReDim Preserve arrSections(I + 1)
                arrSections(I + 1) = TempText
                Exit For
            End If
        Next I
        Return VB6.CopyArray(arrSections)
    End Function
    ''' <summary>
    ''' GetOtherSheet returns the first sheet index that differs from Index: Index 1 gives 2, and
    ''' any other index gives 1. A workbook with one sheet gives 0.
    ''' </summary>
    Private Function GetOtherSheet(ByRef Index As Int16) As Int16
        Dim OtherSheet As Int16
        For i As Int16 = 1 To instexcel.ActiveWorkbook.Sheets.Count
            If i <> Index Then
                OtherSheet = i
                Exit For
            End If
        Next
        Return OtherSheet
    End Function

    ''' <summary>
    ''' SetMSExcelObject supplies the Excel instance that eSign works on.
    ''' </summary>
    Public Sub SetMSExcelObject(ByVal ExcelApp As Microsoft.Office.Interop.Excel.Application)
        instexcel = ExcelApp
    End Sub
End Class
End Namespace
