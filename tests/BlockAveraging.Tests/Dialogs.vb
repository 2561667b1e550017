''' <summary>
''' Answers the modal windows that a click opens: a timer started before the click ticks inside the
''' window's own loop and hands the window to the answer.
''' </summary>
Module Dialogs

    ' Dispose the timer that it returns where the window may not come.
    Function WhenShown(title As String, answer As Action(Of Form)) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.Text = title AndAlso f.Visible Then
                        timer.Stop()
                        timer.Dispose()
                        answer(f)
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>
    ''' Form1 as the program builds it, made ready for clicks without Show, which would run the
    ''' licence check: Mono passes over the clicks and the Close of a window never shown.
    ''' </summary>
    Function NewForm1() As Form1
        Dim form As New Form1
        Dim handle As IntPtr = form.Handle
        GetType(Control).GetField("is_visible", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, True)
        Return form
    End Function

    Sub ClickButton(f As Form, text As String)
        FindAll(Of Button)(f).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    Function FindControl(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>The text of a MessageBox, which Mono draws and keeps in a field of its own.</summary>
    Function MessageText(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>Chooses path in Mono's open-file dialog.</summary>
    Sub ChooseFile(path As String)
        WhenShown("Open",
            Sub(f)
                FindAll(Of ComboBox)(f).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                ClickButton(f, "Open")
            End Sub)
    End Sub

    Private Function FindAll(Of T As Control)(c As Control) As IEnumerable(Of T)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(child) FindAll(Of T)(child).Concat(If(TypeOf child Is T, {CType(child, T)}, {})))
    End Function

End Module
