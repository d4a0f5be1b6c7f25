Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the Visual Basic demo's forms as a user does: menu clicks, handlers and grid events.
''' </summary>
Friend Module UI
    ''' <summary>Reads a form's field, such as its AxGrid1 or a menu item.</summary>
    Public Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim info As FieldInfo = owner.GetType().GetField(name, flags)
        If info IsNot Nothing Then Return CType(info.GetValue(owner), T)
        ' WithEvents fields are properties over a field named with a leading underscore.
        Return CType(owner.GetType().GetField("_" & name, flags).GetValue(owner), T)
    End Function

    Public Sub ClickMenu(ByVal form As Object, ByVal menuItem As String)
        Field(Of MenuItem)(form, menuItem).PerformClick()
    End Sub

    ''' <summary>Shows the form so that its Load handler runs.</summary>
    Public Function Open(Of T As {Form, New})() As T
        Return CType(Open(GetType(T)), T)
    End Function

    Public Function Open(ByVal formType As Type) As Form
        Dim form As Form = CType(Activator.CreateInstance(formType), Form)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>The window opened last, such as the demo that a main menu item shows.</summary>
    Public Function Last() As Form
        Return Application.OpenForms(Application.OpenForms.Count - 1)
    End Function

    ''' <summary>The __Grid sink that AxGrid advised: a call on it is what the control makes on a user's action.</summary>
    Public Function Sink(ByVal grid As AxFlexCell.AxGrid) As FlexCell.__Grid
        Return Field(Of FlexCell.__Grid)(grid, "eventMulticaster")
    End Function

    ''' <summary>
    ''' Runs an action while a timer closes every modal window (MsgBox, InputBox, dialog) that it
    ''' opens, answering with the given result; returns the texts of the windows it closed. A fill,
    ''' when given, gets each window first, to type an answer or set its controls.
    ''' </summary>
    Public Function Answering(ByVal answer As DialogResult, ByVal action As Action, Optional ByVal fill As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim before As New List(Of Form)
        For Each f As Form In Application.OpenForms
            before.Add(f)
        Next
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub(s, e)
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso Not before.Contains(f) Then
                                           seen.Add(f.Text & "|" & Texts(f))
                                           If fill IsNot Nothing Then fill(f)
                                           f.DialogResult = answer
                                           f.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Answers a file dialog as a user does: types the path in its file name box (its one editable
    ''' plain ComboBox) and presses Open or Save. Other windows are left as they are.
    ''' </summary>
    Public Function FileName(ByVal path As String) As Action(Of Form)
        Return Sub(form)
                   Dim box As ComboBox = NameBox(form)
                   If box Is Nothing Then Return
                   box.Text = path
                   form.AcceptButton.PerformClick()
               End Sub
    End Function

    Private Function NameBox(ByVal c As Control) As ComboBox
        If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then Return CType(c, ComboBox)
        For Each child As Control In c.Controls
            Dim found As ComboBox = NameBox(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A left click near the left edge of a cell of the unscrolled grid, through the grid window's own
    ''' OnMouseDown and OnMouseUp, as Windows Forms calls them on the user's click.
    ''' </summary>
    Public Sub ClickCell(ByVal grid As AxFlexCell.AxGrid, ByVal row As Integer, ByVal col As Integer)
        Dim ocx As FlexCell._Grid = Field(Of FlexCell._Grid)(grid, "ocx")
        Dim x As Integer = 4, y As Integer = ocx.get_RowHeight(row) \ 2
        For c As Integer = 0 To col - 1
            x += grid.Column(c).Width
        Next
        For r As Integer = 0 To row - 1
            y += ocx.get_RowHeight(r)
        Next
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Raise(grid, "OnMouseDown", e)
        Raise(grid, "OnMouseUp", e)
    End Sub

    ''' <summary>Types the text into the grid, then presses the given keys.</summary>
    Public Sub TypeKeys(ByVal grid As AxFlexCell.AxGrid, ByVal text As String, ByVal ParamArray presses As Keys())
        For Each ch As Char In text
            Raise(grid, "OnKeyPress", New KeyPressEventArgs(ch))
        Next
        For Each key As Keys In presses
            Raise(grid, "OnKeyDown", New KeyEventArgs(key))
        Next
    End Sub

    ''' <summary>Calls the grid window's own handler, as Windows Forms does on the user's action.</summary>
    Private Sub Raise(ByVal grid As AxFlexCell.AxGrid, ByVal handler As String, ByVal e As EventArgs)
        Dim window As Control = grid.Controls(0)
        window.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(window, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Fills the window's text box, as a user answers an InputBox.</summary>
    Public Function Typing(ByVal text As String) As Action(Of Form)
        Return Sub(form)
                   For Each c As Control In form.Controls
                       If TypeOf c Is TextBox Then c.Text = text
                   Next
               End Sub
    End Function

    ''' <summary>A window's texts; Mono's message box draws its message from a field of its own.</summary>
    Private Function Texts(ByVal c As Control) As String
        Dim s As String = c.Text
        For Each f As FieldInfo In c.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If f.FieldType Is GetType(String) Then s &= " " & CStr(f.GetValue(c))
        Next
        For Each child As Control In c.Controls
            s &= " " & Texts(child)
        Next
        Return s
    End Function
End Module
