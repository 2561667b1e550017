Imports Microsoft.Win32

''' <summary>The licence check and its dialog, with a registry key of their own.</summary>
Public Class LicenseTests

    ''' <summary>
    ''' The tests use a registry key of their own, so the program's stored licence is never touched.
    ''' </summary>
    Const TestKey As String = "Software\BlockAveragingTests"
    Const DialogTitle As String = "Enter a valid Block Averaging license key"

    <SetUp>
    Public Sub ClearStoredLicence()
        ' Passing False means a missing key raises no error. Each test therefore starts with no
        ' stored key, and Check first reports NotFound.
        Registry.CurrentUser.DeleteSubKeyTree(TestKey, False)
    End Sub

    <Test>
    Public Sub CheckAsksAgainForAWrongKeyAndFailsOnCancel()
        ' The grace is zero days, so an expired key would fail at once.
        Dim lic As New ELDETIALicense(ELDETIALicense.ModelType.BAv1, 0, TestKey)
        Dim intros As New List(Of String)
        Dim productKey As String = Nothing
        Dim boxes As String() = Nothing
        WhenShown(DialogTitle,
            Sub(dlg)
                intros.Add(FindControl(Of Label)(dlg, "lblIntroText").Text)
                productKey = FindControl(Of TextBox)(dlg, "txtboxProductKey").Text
                ' Sixteen characters typed into the first box are spread over the four boxes, four
                ' to each.
                FindControl(Of TextBox)(dlg, "txtboxLicense1").Text = "ABCD1234EFGH5678"
                boxes = {1, 2, 3, 4}.Select(Function(i) FindControl(Of TextBox)(dlg, "txtboxLicense" & i).Text).ToArray()
                WhenShown(DialogTitle, Sub(again)
                                           intros.Add(FindControl(Of Label)(again, "lblIntroText").Text)
                                           ClickButton(again, "Cancel")
                                       End Sub)
                ' The key holds G and H, which are not hex digits, so Validate finds it corrupt.
                ' The dialog comes again, and that second dialog is cancelled.
                ClickButton(dlg, "Ok")
            End Sub)

        Assert.That(lic.Check(), [Is].False)

        StringAssert.StartsWith("Welcome to the Block Averaging.", intros(0))
        ' The product key is the two-digit model code followed by the six-digit computer code. A
        ' dash goes after the fourth digit, for example "01AB-CDEF".
        Assert.That(productKey, Does.Match("^[0-9A-F]{4}-[0-9A-F]{4}$"))
        Assert.That(boxes, [Is].EqualTo({"ABCD", "1234", "EFGH", "5678"}))
        ' strLic keeps the last key entered even though Check fails.
        Assert.That(lic.strLic, [Is].EqualTo("ABCD1234EFGH5678"))
        StringAssert.StartsWith("The last license entered was either incomplete or corrupt.", intros(1))
        ' Check stores the key only after it passes, so the value stays absent. The key itself
        ' exists, because Check creates it.
        Assert.That(Registry.CurrentUser.OpenSubKey(TestKey).GetValue("License"), [Is].Null)
    End Sub

    <Test>
    Public Sub CreateEmailSendsTheRequestToTheMailClient()
        Dim outbox As String = Path.Combine(Path.GetTempPath(), "ba-outbox-" & Guid.NewGuid().ToString() & ".txt")
        ' The mail client's messages are read back from the file named in MAIL_OUTBOX.
        Environment.SetEnvironmentVariable("MAIL_OUTBOX", outbox)
        Dim lic As New ELDETIALicense(ELDETIALicense.ModelType.BAv1, 0, TestKey)
        Dim productKey As String = Nothing
        Dim question As String = Nothing
        WhenShown(DialogTitle,
            Sub(dlg)
                productKey = FindControl(Of TextBox)(dlg, "txtboxProductKey").Text
                FindControl(Of TextBox)(dlg, "txtboxProdID").Text = "P-123"
                ClickButton(dlg, "Create Email")
                WaitForMessages(outbox, 1)
                ' With the product ID cleared, Create Email first asks about a trial licence.
                ' Answering OK sends a request with the ID TRIAL.
                FindControl(Of TextBox)(dlg, "txtboxProdID").Text = ""
                ' This is registered before the click, because the question box is modal.
                WhenShown("Create Mail", Sub(box)
                                             question = MessageText(box)
                                             ClickButton(box, "OK")
                                         End Sub)
                ClickButton(dlg, "Create Email")
                WaitForMessages(outbox, 2)
                ClickButton(dlg, "Cancel")
            End Sub)

        lic.Check()

        StringAssert.Contains("Click ""OK"" to request a 180-days trial license directly.", question)
        Dim mail As String = File.ReadAllText(outbox)
        File.Delete(outbox)
        ' The subject carries the model's name, BAv1, from GetModelString.
        Dim header As String = "To: software@licensing.example" & vbLf & "Subject: Request for new/updated BAv1 license" & vbLf & vbLf
        StringAssert.StartsWith(header & "The product ID is: P-123" & vbLf & "The product key generated for this computer is:  " & productKey & vbLf, mail)
        StringAssert.Contains(header & "The product ID is: TRIAL" & vbLf & "The product key generated for this computer is:  " & productKey & vbLf, mail)
    End Sub

    ' The mail client runs on its own: wait until it has written count messages.
    Private Sub WaitForMessages(outbox As String, count As Integer)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' Waiting ends once the outbox splits on "----" into more than count parts, or after ten
        ' seconds, whichever comes first.
        While watch.ElapsedMilliseconds < 10000 AndAlso
              (Not File.Exists(outbox) OrElse File.ReadAllText(outbox).Split({"----"}, StringSplitOptions.None).Length <= count)
            Threading.Thread.Sleep(100)
        End While
    End Sub

End Class
