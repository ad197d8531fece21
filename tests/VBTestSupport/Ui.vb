Imports System.Reflection

''' <summary>
''' Drives forms as a user does, on the test's own thread: a timer on that thread finds each modal
''' window that a step opens. Message boxes are read and closed; other windows are handed to the
''' answers in turn.
''' </summary>
Public Module Ui
    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>Runs the step, answering the windows that it opens; gives the message boxes' texts.</summary>
    Public Function Run(ByVal [step] As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim messages As New List(Of String)
        Dim opened As New List(Of Form)
        Dim [next] As Integer = 0
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Visible AndAlso w.Modal AndAlso seen.Add(w)).ToList()
                        Dim window As Form = f
                        opened.Add(window)
                        Dim text As String = MessageText(window)
                        If text IsNot Nothing Then
                            messages.Add(text)
                            window.BeginInvoke(New Action(AddressOf window.Close))
                        ElseIf [next] < answers.Length Then
                            Dim answer As Action(Of Form) = answers([next])
                            [next] += 1
                            window.BeginInvoke(New Action(Sub() answer(window)))
                        Else
                            Throw New InvalidOperationException("No answer for the window " & window.Text)
                        End If
                    Next
                End Sub
            timer.Start()
            [step]()
        End Using
        ' Windows shown with ShowDialog stay undisposed; Mono's finalizer of such a form can touch
        ' forms that are gone by then, so they are disposed here.
        For Each f As Form In opened
            f.Dispose()
        Next
        Return messages
    End Function

    ''' <summary>The text of a message box, or Nothing for another window.</summary>
    Public Function MessageText(ByVal form As Form) As String
        Dim field As FieldInfo = form.GetType().GetField("msgbox_text", AnyMember)
        Return If(field Is Nothing, Nothing, CStr(field.GetValue(form)))
    End Function

    Public Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim type As Type = owner.GetType()
        While type IsNot Nothing
            Dim member As FieldInfo = type.GetField(name, AnyMember Or BindingFlags.DeclaredOnly)
            If member IsNot Nothing Then Return CType(member.GetValue(owner), T)
            type = type.BaseType
        End While
        Throw New MissingFieldException(owner.GetType().Name, name)
    End Function

    ''' <summary>Clicks the window's button that shows this text.</summary>
    Public Sub Press(ByVal window As Control, ByVal text As String)
        All(window).OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>Answers a Save As window with this file name.</summary>
    Public Sub SaveAs(ByVal window As Form, ByVal file As String)
        All(window).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        Press(window, "Save")
    End Sub

    ''' <summary>Draws a stroke on the signing window's ink pad, then presses its accepting button.</summary>
    Public Sub Sign(ByVal window As Form)
        Dim pad As Control = All(window).First(Function(c) c.GetType().Name = "InkPad")
        Mouse(pad, "OnMouseDown", 20, 20)
        For x As Integer = 30 To 200 Step 10
            Mouse(pad, "OnMouseMove", x, 20 + x Mod 30)
        Next
        Mouse(pad, "OnMouseUp", 200, 40)
        Press(window, "OK")
    End Sub

    ''' <summary>Presses a key while the control has the focus, as the keyboard does.</summary>
    Public Sub Key(ByVal c As Control, ByVal key As Keys)
        Dim down As Message = Message.Create(c.Handle, &H100, CType(key, IntPtr), IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", AnyMember).Invoke(c, New Object() {down})
    End Sub

    Private Sub Mouse(ByVal c As Control, ByVal handler As String, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod(handler, AnyMember).Invoke(c, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    Public Function All(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ''' <summary>Shows the form, so that its Load runs, and pumps its messages.</summary>
    Public Function Show(Of T As Form)(ByVal form As T) As T
        form.Show()
        Application.DoEvents()
        Return form
    End Function
End Module
