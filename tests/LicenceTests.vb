''' <summary>The licence check, the licence request, the new-version check and the About box.</summary>
Public Class LicenceTests

    ''' <summary>
    ''' The text given when no licence is found; the About box must show it too.
    ''' </summary>
    Private Const NoLicence As String = "You do NOT have a license to run this app."

    ''' <summary>Opens License registration, lets the answer work in it, closes it, and waits for the check that follows.</summary>
    Private Shared Sub InLicenceRequest(ByVal w As OneClickHelp, ByVal answer As Action(Of Form))
        ' The dialog is closed after answer has worked in it, so the menu click can return.
        Ui.WithDialog(Sub(f)
                          answer(f)
                          f.Close()
                      End Sub, Sub() w.mnuLicenseRegistry.PerformClick())
        ' Then waits until btnDemo reads Demo license, which marks the check after the dialog as
        ' done.
        Assert.True(Ui.Pump(5000, Function() w.btnDemo.Text = "Demo license"))
    End Sub

    Private Shared Function Request(ByVal f As Form, ByVal first As String, ByVal last As String, ByVal company As String) As String
        ' Text boxes are keyed by their Name; ToDictionary throws if two share one.
        Dim boxes = Ui.Descendants(f).OfType(Of TextBox).ToDictionary(Function(b) b.Name)
        boxes("txtFirstName").Text = first
        boxes("txtLastName").Text = last
        boxes("txtCompany").Text = company
        ' The licence request's reply is shown in a message box, and its text is returned.
        Return Click(f, "btnReqLicense")
    End Function

    ''' <summary>Clicks the dialog's button and gives back the text of the message box it shows.</summary>
    Private Shared Function Click(ByVal f As Form, ByVal button As String) As String
        Dim shown As String = Nothing
        ' Single demands exactly one button of that name in the whole form.
        Ui.WithDialog(Sub(m) shown = Ui.MessageText(m), Sub() Ui.Descendants(f).OfType(Of Button).Single(Function(b) b.Name = button).PerformClick())
        Return shown
    End Function

    <Fact>
    Public Sub WithoutALicenceTheWindowStaysADemo()
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' Closes the request dialog without entering anything.
                   InLicenceRequest(w, Sub(f)
                                       End Sub)
                   ' With no licence, the demo button stays visible in red and licInfo holds the
                   ' refusal text.
                   Assert.True(w.btnDemo.Visible)
                   Assert.Equal(Color.Red, w.btnDemo.ForeColor)
                   Assert.Equal(NoLicence, WordHtmlHelp.Common.licInfo)
               End Sub)
    End Sub

    <Fact>
    Public Sub ATrialRequestShowsTheServicesRefusal()
        Dim shown As String = Nothing
        ' All three fields are filled, so the request goes out, and the reply must start with
        ' error.
        Ui.Run(Sub() InLicenceRequest(Ui.Window, Sub(f) shown = Request(f, "Ann", "Lee", "Acme")))
        Assert.StartsWith("error", shown)
        Assert.Contains("issues no licence", shown)
    End Sub

    <Fact>
    Public Sub APermanentRequestShowsTheServicesRefusal()
        Dim shown As String = Nothing
        Ui.Run(Sub() InLicenceRequest(Ui.Window, Sub(f)
                                                     ' Tab 1 of tcLicensePeriod is the permanent licence
                                                     ' request, which btnEnter sends.
                                                     Ui.Descendants(f).OfType(Of TabControl).Single(Function(t) t.Name = "tcLicensePeriod").SelectedIndex = 1
                                                     shown = Click(f, "btnEnter")
                                                 End Sub))
        Assert.StartsWith("error", shown)
    End Sub

    <Fact>
    Public Sub ARequestWithoutNamesAsksForThem()
        Dim shown As String = Nothing
        Ui.Run(Sub() InLicenceRequest(Ui.Window, Sub(f) shown = Request(f, "", "", "")))
        ' With every field empty, the request is refused at once with this message.
        Assert.Equal("Fill in the first name, the last name and the company.", shown)
    End Sub

    <Fact>
    Public Sub AnOlderVersionTurnsTheButtonIntoTheNewVersionOne()
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' The check is given the product name and the version 1.0.0.0.
                   Dim check As New OneClickHelp.CheckNewVersion With {.Product = "OneClickHelp", .Version = "1.0.0.0"}
                   ' ThreadRun starts the check, and the pump then waits for its result to reach
                   ' the button.
                   check.ThreadRun()
                   Assert.True(Ui.Pump(10000, Function() w.btnDemo.Text = "There's a new version"))
                   Assert.Equal(Color.Green, w.btnDemo.ForeColor)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLicenceTextWithItsPlaceholdersFilled()
        Dim text As String = Nothing
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' Waits until licInfo is set, since the About text must contain it.
                   Ui.Pump(3000, Function() WordHtmlHelp.Common.licInfo IsNot Nothing)
                   Ui.WithDialog(Sub(f)
                                     ' The About box has exactly one text box, which holds the
                                     ' licence text.
                                     text = Ui.Descendants(f).OfType(Of TextBox).Single.Text
                                     f.Close()
                                 End Sub, Sub() w.mnuAbout.PerformClick())
               End Sub)
        ' The opening must show the placeholders already filled, and the licence status must
        ' follow.
        Assert.StartsWith("OneClickHelp is Copyright © LanvaVel, OneClickHelp", text)
        Assert.Contains(NoLicence, text)
    End Sub

End Class
