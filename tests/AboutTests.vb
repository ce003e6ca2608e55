Imports System.Reflection
Imports About
Imports ErrorLog

Public Class AboutTests

    ''' <summary>
    ''' Showing the host form runs the control's Load, so values set beforehand are copied into its
    ''' child controls before the test reads them.
    ''' </summary>
    Private Function ShowAbout(oAbout As ucAbout) As Form
        Dim frm As New Form With {.Width = 820, .Height = 480}
        frm.Controls.Add(oAbout)
        frm.Show()
        Return frm
    End Function

    Private Function Find(oAbout As ucAbout, sName As String) As Control
        ' Searches all nested controls by name; a missing name throws rather than returning
        ' Nothing.
        Return oAbout.Controls.Find(sName, True)(0)
    End Function

    <Fact>
    Public Sub ShowsTheValuesGivenBeforeLoad()
        ' Two distinct bitmaps let Assert.Same tell the logo and the logo name apart.
        Dim oLogo As New Bitmap(8, 8), oName As New Bitmap(16, 8)
        Dim oAbout As New ucAbout With {.LogoImage = oLogo, .LogoName = oName, .Description = "Logs errors.",
            .Version = "1.2.3", .VersionDate = "2026-12-15", .Copyright = "Copyright 2026", .DonationText = "Please donate."}
        ShowAbout(oAbout)
        Assert.Same(oLogo, CType(Find(oAbout, "picLogo"), PictureBox).Image)
        Assert.Same(oName, CType(Find(oAbout, "picLogoName"), PictureBox).Image)
        Assert.Equal({"Logs errors.", "1.2.3", "2026-12-15", "Copyright 2026", "Please donate."},
                     {"lblDescription", "lblVersion", "lblVersionDate", "lblCopyright", "lblDonation"}.Select(Function(s) Find(oAbout, s).Text))
        ' No QR image is set here, so a non-null image must come from the control itself, as must
        ' the default donation text checked next.
        Assert.NotNull(CType(Find(oAbout, "picDonateQR"), PictureBox).Image)
        Assert.NotEqual("", New ucAbout().DonationText)
    End Sub

    <Fact>
    Public Sub LicencingModelLeavesOnlyTheMatchingPage()
        ' Lists the names of the pages left on the licensing tab of the given control.
        Dim sPages As Func(Of ucAbout, String()) = Function(o) CType(Find(o, "tabLicensing"), TabControl).TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray()
        Dim oAbout As New ucAbout With {.LicencingModel = ucAbout.Licencing.Licenced}
        Assert.Equal({"tpLicenced"}, sPages(oAbout))
        oAbout = New ucAbout With {.LicencingModel = ucAbout.Licencing.Donationware}
        Assert.Equal({"tpDonation"}, sPages(oAbout))
        oAbout = New ucAbout With {.LicencingModel = ucAbout.Licencing.Shareware}
        ' Shareware keeps both pages, in this order.
        Assert.Equal({"tpLicenced", "tpDonation"}, sPages(oAbout))
    End Sub

    <Fact>
    Public Sub LinksReportAPageThatCannotBeOpened()
        ' Documentation has no address, so clicking it must raise nothing: four clicks are made
        ' and only three entries are expected.
        Dim oAbout As New ucAbout With {.Website = "example.com", .LicenceURL = "http://example.com/licence", .DocumentationURL = Nothing,
            .LicencingModel = ucAbout.Licencing.Donationware}
        Dim oRaised As New List(Of ErrorDetail)
        AddHandler oAbout.ErrorRaised, Sub(oDetail) oRaised.Add(oDetail)
        ShowAbout(oAbout)
        ' A link click has no public trigger, so the protected OnLinkClicked is invoked through
        ' reflection with the first link of each label.
        Dim oLinkClicked As MethodInfo = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each sLink As String In {"lblWebsite", "lblLicence", "lblDocumentation"}
            Dim oLink As LinkLabel = Find(oAbout, sLink)
            oLinkClicked.Invoke(oLink, {New LinkLabelLinkClickedEventArgs(oLink.Links(0))})
        Next
        CType(Find(oAbout, "cmdDonate"), Button).PerformClick()
        ' Each raised summary ends in the address after its last ": ", and the entries follow the
        ' click order, with the donate button last.
        Assert.Equal({"example.com", "http://example.com/licence", "https://www.paypal.com/donate/?hosted_button_id=YOUR_BUTTON_ID"},
                     oRaised.Select(Function(o) o.Summary.Substring(o.Summary.LastIndexOf(": ") + 2)))
        Assert.All(oRaised, Sub(o)
                                Assert.Equal(LogStates.LSError, o.Status)
                                Assert.Equal("ucAbout.LoadWebPage", o.Location)
                                ' Every failure is reported as an error from the same location and
                                ' carries the exception that caused it.
                                Assert.NotNull(o.Ex)
                            End Sub)
    End Sub

    <Fact>
    Public Sub OKClosesTheHostForm()
        Dim oAbout As New ucAbout
        Dim frm As Form = ShowAbout(oAbout)
        CType(Find(oAbout, "cmdOK"), Button).PerformClick()
        ' The host form being disposed shows that OK closed it, not just the control.
        Assert.True(frm.IsDisposed)
    End Sub

End Class
