''' <summary>
''' Runs every test's Windows Forms work on one UI thread, as the programs do, and pumps its
''' messages while a test waits for something to happen.
''' </summary>
Module UI
    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly thread As Threading.Thread = StartThread()

    Private Function StartThread() As Threading.Thread
        Dim t As New Threading.Thread(Sub()
                                          For Each a As Action In work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs the action on the UI thread and rethrows what it threw.</summary>
    Public Sub Run(action As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim done As New Threading.ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Pumps messages until the condition holds or the seconds run out; answers the condition.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function

    ''' <summary>True when the window takes mouse and keys, as Mono's window system has it (a modal dialog turns it off).</summary>
    Public Function TakesInput(f As Form) As Boolean
        Return CBool(GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("IsEnabled", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, {f.Handle}))
    End Function
End Module

''' <summary>
''' Answers the program's dialogs as a user would: each expected dialog is handled, in the order
''' given, when a shown form matches it (a modal one included, from inside its message loop).
''' </summary>
Module Find
    Private ReadOnly pending As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    ''' <summary>Forms whose answer is on its way, so that no other answer takes them meanwhile.</summary>
    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly failures As New List(Of Exception)
    Private timer As Timer

    Public Sub WhenShown(Of T As Form)(action As Action(Of T), Optional match As Func(Of T, Boolean) = Nothing)
        pending.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(f) TypeOf f Is T AndAlso (match Is Nothing OrElse match(CType(f, T))), Sub(f) action(CType(f, T))))
        If timer Is Nothing Then
            timer = New Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf Tick
            timer.Start()
        End If
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        If pending.Count = 0 Then Return
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Visible AndAlso Not handled.Contains(f) AndAlso pending(0).Key(f) Then
                handled.Add(f)
                Dim act As Action(Of Form) = pending(0).Value
                pending.RemoveAt(0)
                ' Run after this tick, so that a dialog the action opens is answered in turn.
                f.BeginInvoke(New Action(Sub()
                                             Try
                                                 act(f)
                                             Catch ex As Exception
                                                 failures.Add(ex)
                                                 f.Close()
                                             Finally
                                                 handled.Remove(f)
                                             End Try
                                         End Sub))
                Return
            End If
        Next
    End Sub

    ''' <summary>True when every expected dialog was shown; forgets those that weren't, and rethrows what answering one threw.</summary>
    Public Function AllAnswered() As Boolean
        AllAnswered = pending.Count = 0
        pending.Clear()
        If failures.Count > 0 Then
            Dim failure = failures(0)
            failures.Clear()
            Throw New Exception("Answering a dialog failed", failure)
        End If
    End Function

    ''' <summary>Types the text into the InputBox with this title and presses OK (Nothing presses Cancel).</summary>
    Public Sub Answer(title As String, text As String)
        WhenShown(Of Form)(Sub(f)
                               If text IsNot Nothing Then f.Controls.OfType(Of TextBox).First().Text = text
                               Click(f, If(text Is Nothing, "Cancel", "OK"))
                           End Sub, Function(f) f.Text = title AndAlso f.Controls.OfType(Of TextBox).Any())
    End Sub

    ''' <summary>Types the password, and the new one where asked, into either program's login dialog and presses OK.</summary>
    Public Sub Login(password As String, Optional newPassword As String = "")
        WhenShown(Of Form)(Sub(f)
                               f.Controls("txtPassword").Text = password
                               f.Controls("txtNewPassword").Text = newPassword
                               Click(f, "OK")
                           End Sub, Function(f) f.GetType().Name = "frmLogin")
    End Sub

    ''' <summary>Presses the button of the message box with this title, keeping its message in seen.</summary>
    Public Sub Press(title As String, button As String, Optional seen As List(Of String) = Nothing)
        WhenShown(Of Form)(Sub(f)
                               seen?.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                               Click(f, button)
                           End Sub, Function(f) f.Text = title AndAlso f.GetType().Name = "MessageBoxForm")
    End Sub

    ''' <summary>Types the path into the file dialog with this title and presses its button (Nothing presses Cancel).</summary>
    Public Sub ChooseFile(title As String, path As String)
        WhenShown(Of Form)(Sub(f)
                               If path Is Nothing Then
                                   Click(f, "Cancel")
                               Else
                                   f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   Click(f, If(title = "Open", "Open", "Save"))
                               End If
                           End Sub, Function(f) f.Text = title AndAlso f.GetType().Name = "DialogForm")
    End Sub

    ''' <summary>Picks the colour dialog's base colour at this place in its palette and presses OK; the colour goes into picked.</summary>
    Public Sub PickColor(index As Integer, picked As List(Of Color))
        WhenShown(Of Form)(Sub(f)
                               Dim palette = f.Controls.Cast(Of Control).First(Function(c) c.GetType().Name = "BaseColorControl")
                               Dim swatch = palette.Controls.Cast(Of Control).Where(Function(c) c.GetType().Name = "SmallColorControl").ElementAt(index)
                               swatch.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(swatch, {EventArgs.Empty})
                               picked.Add(CType(swatch.GetType().GetProperty("InternalColor").GetValue(swatch), Color))
                               Click(f, "OK")
                           End Sub, Function(f) f.Text = "Color" AndAlso f.GetType().Name = "DialogForm")
    End Sub

    ''' <summary>Picks this size in the font dialog and presses OK.</summary>
    Public Sub PickFontSize(size As String)
        WhenShown(Of Form)(Sub(f)
                               Dim sizes = f.Controls.OfType(Of ListBox).OrderBy(Function(l) l.Left).Last()
                               sizes.SelectedItem = sizes.Items.Cast(Of Object).First(Function(i) i.ToString() = size)
                               Click(f, "OK")
                           End Sub, Function(f) f.Text = "Font" AndAlso f.GetType().Name = "DialogForm")
    End Sub

    ''' <summary>Clicks the button with this caption (access keys ignored) anywhere on the form.</summary>
    Public Function Click(parent As Control, caption As String) As Boolean
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = caption Then
                CType(c, Button).PerformClick()
                Return True
            End If
            If c.HasChildren AndAlso Click(c, caption) Then Return True
        Next
        Return False
    End Function
End Module

''' <summary>Sends mouse and keys to a control as Windows Forms delivers them, through its own On... methods.</summary>
Module Input
    Private Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>The drawing inside a drawing control's ActiveX host.</summary>
    Public Function Drawing(host As AxBellaRo.AxQuadaTra) As Control
        Return host.Controls(0)
    End Function

    ''' <summary>Where a page point of the drawing shows in the control.</summary>
    Public Function Spot(host As AxBellaRo.AxQuadaTra, x As Double, y As Double) As Point
        Return New Point(CInt((x - host.ViewLeft) * host.ZoomLevel / 100), CInt((y - host.ViewTop) * host.ZoomLevel / 100))
    End Function

    ''' <summary>Drags across the drawing between two page points.</summary>
    Public Sub DragOver(host As AxBellaRo.AxQuadaTra, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        Dim a = Spot(host, x1, y1), b = Spot(host, x2, y2)
        Drag(Drawing(host), a.X, a.Y, b.X, b.Y)
    End Sub

    Public Sub Click(c As Control, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left)
        Raise(c, "OnMouseDown", New MouseEventArgs(button, 1, x, y, 0))
        Raise(c, "OnMouseUp", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    Public Sub Drag(c As Control, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
        Raise(c, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, x2, y2, 0))
        Raise(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0))
    End Sub

    ''' <summary>One mouse event (OnMouseDown, OnMouseMove or OnMouseUp) with the left button.</summary>
    Public Sub Mouse(c As Control, method As String, x As Integer, y As Integer)
        Raise(c, method, New MouseEventArgs(MouseButtons.Left, If(method = "OnMouseMove", 0, 1), x, y, 0))
    End Sub

    Public Sub NodeClick(tree As TreeView, node As TreeNode)
        Raise(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X + 2, node.Bounds.Y + 2))
    End Sub

    Public Sub Type(c As Control, ch As Char)
        Raise(c, "OnKeyPress", New KeyPressEventArgs(ch))
    End Sub

    Public Sub PressKey(c As Control, key As Keys)
        Raise(c, "OnKeyDown", New KeyEventArgs(key))
        Raise(c, "OnKeyUp", New KeyEventArgs(key))
    End Sub
End Module
