' Opens the plug-in as the start does (the plug-in manager creates the classes marked PlugInInfo, a main window holds
' BRSMain), answers the modal windows a job opens and raises the events of controls as the controls do.
Imports System.Reflection

Public NotInheritable Class Ui
    ''' <summary>BRSMain created by the plug-in manager and shown in a main window (its Load fills the list).</summary>
    Public Shared Function ShowMain() As BRSMain
        Dim main As Form = Start.Program.OpenPlugIns(GetType(BRSMain).Assembly.Location)
        main.Show()
        Application.DoEvents()
        Return main.Controls.OfType(Of BRSMain).Single()
    End Function

    ''' <summary>The logbook opened by a click on the "Brandschutzbuch" cell of a main-list row; the modal windows get the steps (as in Answering, exact).</summary>
    Public Shared Function OpenLogbook(brs As BRSMain, row As Integer, ParamArray steps As Object()) As ucBrandschutzbuch
        Answering(steps, Sub() ClickCell(brs.dgBrand, brs.colBrandschutzbuch.Name, row), exact:=True)
        Return brs.panMain.Controls.OfType(Of ucBrandschutzbuch)().Single()
    End Function

    ''' <summary>Lets the window messages run for a while (a filter box applies typed text after its delay).</summary>
    Public Shared Sub Wait(milliseconds As Integer)
        Dim until = Now.AddMilliseconds(milliseconds)
        While Now < until
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>The control shown, docked in a window of its own (a form: itself), as the logbook's panel holds it; no modal window may open.</summary>
    Public Shared Function Shown(Of T As Control)(c As T, Optional width As Integer = 1300) As T
        Dim f = TryCast(c, Form)
        If f Is Nothing Then
            f = New Form With {.Size = New Size(width, 900)}
            c.Dock = DockStyle.Fill
            f.Controls.Add(c)
        End If
        Assert.Empty(Answering({}, Sub() f.Show()))
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>
    ''' Runs action; each modal window it opens gets the next answer: a DialogResult, or a step (Sub(f)) run on the window
    ''' once it shows, which then is closed (Cancel) if still open; Cancel when the answers are used up. A step that throws
    ''' cancels its window and fails the call. Returns the captions (texts: the message-box texts) of the windows, in
    ''' order; exact: fails unless there was one window for each answer.
    ''' </summary>
    Public Shared Function Answering(answers As Object(), action As Action, Optional exact As Boolean = False, Optional texts As Boolean = False) As List(Of String)
        Dim seen As New List(Of String)
        Watch(action, Function(f)
                          seen.Add(If(texts, Message(f), f.Text))
                          Return If(seen.Count <= answers.Length, answers(seen.Count - 1), DialogResult.Cancel)
                      End Function)
        If exact Then Assert.True(answers.Length = seen.Count, "Windows: " & String.Join(" / ", seen))
        Return seen
    End Function

    ''' <summary>
    ''' Runs action; the first modal window of type T it opens is handed to handle (a step, as in Answering) and closed
    ''' afterwards; other modal windows are answered Cancel and fail the call. Returns the window.
    ''' </summary>
    Public Shared Function Dialog(Of T As Form)(action As Action, Optional handle As Action(Of T) = Nothing) As T
        Dim found As T = Nothing
        Dim others As New List(Of String)
        Watch(action, Function(f)
                          If found IsNot Nothing OrElse Not TypeOf f Is T Then
                              others.Add(f.Text & ": " & Message(f))
                              Return DialogResult.Cancel
                          End If
                          found = CType(f, T)
                          Return If(CObj(handle), DialogResult.Cancel)
                      End Function)
        Assert.True(found IsNot Nothing AndAlso others.Count = 0, GetType(T).Name & " not alone: " & String.Join(" / ", others))
        Return found
    End Function

    Private Shared s_Depth As Integer

    ''' <summary>Runs action; answer gives each modal window that shows meanwhile (not to an inner Watch) its DialogResult or step.</summary>
    Private Shared Sub Watch(action As Action, answer As Func(Of Form, Object))
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim answered As New List(Of Form)
        Dim errors As New List(Of String)
        s_Depth += 1
        Dim depth = s_Depth
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   If depth <> s_Depth Then Return
                                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible AndAlso known.Add(x)).ToList()
                                       answered.Add(f)
                                       Dim a = answer(f)
                                       If TypeOf a Is DialogResult Then
                                           f.DialogResult = CType(a, DialogResult)
                                           Continue For
                                       End If
                                       f.BeginInvoke(Sub()
                                                         Try
                                                             CType(a, [Delegate]).DynamicInvoke(f)
                                                         Catch ex As Exception
                                                             errors.Add(f.Text & ": " & If(ex.InnerException, ex).ToString())
                                                             f.DialogResult = DialogResult.Cancel
                                                         End Try
                                                         If f.Visible AndAlso f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
                                                     End Sub)
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
            s_Depth -= 1
            answered.ForEach(Sub(f) f.Owner = Nothing) ' else Mono's finalizer of the owner lays it out when its fonts may be gone
        End Try
        If errors.Count > 0 Then Throw New Exception(String.Join(vbNewLine, errors))
    End Sub

    ''' <summary>A step that works a picker window: ticks the rows whose column holds one of the values, then OK.</summary>
    Public Shared Function Pick(column As String, ParamArray values() As String) As Action(Of Form)
        Return Sub(f)
                   Dim grid = All(Of DataGridView)(f).First()
                   For Each r As DataGridViewRow In grid.Rows
                       If values.Contains(r.DataBoundItem(column).ToString()) Then ClickCell(grid, "colAuswahl", r.Index)
                   Next
                   All(Of Button)(f).First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>A step that works a lookup window: enters the value and adds it.</summary>
    Public Shared Function AddLookupValue(value As String) As Action(Of Form)
        Return Sub(f)
                   All(Of TextBox)(f).First().Text = value
                   All(Of Button)(f).First(Function(b) b.Text = "Hinzufügen").PerformClick()
               End Sub
    End Function

    ''' <summary>The text of a message box (Mono's MessageBoxForm), or the caption of another window.</summary>
    Public Shared Function Message(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

    ''' <summary>Raises an event of a control as the control does, through its protected On… method (OnClick, OnLinkClicked, …).</summary>
    Public Shared Sub Raise(c As Object, onEvent As String, Optional args As EventArgs = Nothing)
        c.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>A click on a grid cell as the grid raises it: CellClick, CellMouseClick (with the button), CellContentClick.</summary>
    Public Shared Sub ClickCell(dg As DataGridView, column As String, row As Integer, Optional button As MouseButtons = MouseButtons.Left)
        Dim col = dg.Columns(column).Index
        Raise(dg, "OnCellClick", New DataGridViewCellEventArgs(col, row))
        Raise(dg, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 1, 1, New MouseEventArgs(button, 1, 1, 1, 0)))
        Raise(dg, "OnCellContentClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>The controls of type T inside c, at any depth.</summary>
    Public Shared Function All(Of T As Control)(c As Control) As List(Of T)
        Return c.Controls.OfType(Of T).Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) All(Of T)(x))).ToList()
    End Function

    ''' <summary>The values of one column of a grid's bound rows, in row order (the new-row line left out).</summary>
    Public Shared Function Column(dgv As DataGridView, name As String) As List(Of String)
        Return dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.DataBoundItem(name).ToString())).ToList()
    End Function
End Class
