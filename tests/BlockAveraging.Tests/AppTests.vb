<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>The start, its licence check, About and Exit.</summary>
Public Class AppTests

    ''' <summary>
    ''' Show runs the licence check before the window appears. The dialog and its message box are
    ''' modal, so the timers have to be set up before Show. They then tick inside each window's own
    ''' loop and answer it there.
    ''' </summary>
    <Test>
    Public Sub StartAsksForLicenceAndExitsOnCancel()
        Dim form As New Form1
        Dim intro As String = Nothing
        Dim message As String = Nothing
        WhenShown("Enter a valid Block Averaging license key",
            Sub(dlg)
                intro = FindControl(Of Label)(dlg, "lblIntroText").Text
                ' This is registered before Cancel is clicked, because Cancel opens the "License
                ' Check" box modally and only that box's loop runs this timer.
                WhenShown("License Check", Sub(box)
                                               message = MessageText(box)
                                               ClickButton(box, "OK")
                                           End Sub)
                ClickButton(dlg, "Cancel")
            End Sub)

        form.Show()
        ' Pending messages are run first, so the asserts see the form after the cancelled check
        ' has taken effect.
        Application.DoEvents()

        StringAssert.StartsWith("Welcome to the Block Averaging.", intro)
        Assert.That(message, [Is].EqualTo("License validating failed. The program will exit now."))
        Assert.That(form.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub AboutShowsNameVersionAndDeveloper()
        Dim form As New Form1
        Dim message As String = Nothing
        WhenShown("About", Sub(box)
                               message = MessageText(box)
                               ClickButton(box, "OK")
                           End Sub)

        ' The About box is modal, so the timer answers it inside PerformClick, and message is
        ' already set when the click returns.
        form.aboutToolStripMenuItem.PerformClick()

        Dim version As String = GetType(Form1).Assembly.GetName().Version.ToString()
        ' The expected text is built from the assembly's own name and version, so the test still
        ' holds when the version changes.
        Assert.That(message, [Is].EqualTo(Form1.AssemblyName & " - " & version & vbCrLf & vbCrLf & "Developed by Northwind Hydrology 2020"))
    End Sub

    <Test>
    Public Sub ExitClosesTheProgram()
        ' NewForm1 skips Show, so no licence check runs, and the Exit click is not passed over.
        Dim form As Form1 = NewForm1()

        form.butExit.PerformClick()

        Assert.That(form.IsDisposed, [Is].True)
    End Sub

End Class
