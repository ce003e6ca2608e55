Imports ErrorLog

Public Class ucAbout

    Private sModule As String = "ucAbout"

    ' Events
    Public Event ErrorRaised(ByVal oDetail As ErrorDetail)

    ' Properties
    Public Property LogoName As Image
    Public Property LogoImage As Image
    <System.ComponentModel.Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property Description As String
    Public Property Website As String
    Public Property LicenceURL As String
    Public Property DocumentationURL As String

    Enum Licencing
        Licenced
        Shareware
        Donationware
    End Enum
    ''' <summary>
    ''' Shareware matches no case, so both tab pages stay. Tab pages removed here are never added
    ''' back, so only the first Licenced or Donationware setting fully controls which page is shown.
    ''' </summary>
    Public Property LicencingModel As Licencing
        Get
            Return oLicencingModel
        End Get
        Set(value As Licencing)
            oLicencingModel = value
            ' Tidy-up the Licencing Tab
            Select Case oLicencingModel
                Case Licencing.Licenced
                    tabLicensing.SelectedTab = tpLicenced
                    tpLicenced.Visible = True
                    tpDonation.Visible = False
                    tabLicensing.TabPages.Remove(tpDonation)
                Case Licencing.Donationware
                    tabLicensing.SelectedTab = tpDonation
                    tpLicenced.Visible = False
                    tpLicenced.Hide()
                    tpDonation.Visible = True
                    tabLicensing.TabPages.Remove(tpLicenced)
            End Select
        End Set
    End Property
    Private oLicencingModel As Licencing

    Public Property Copyright As String
        Get
            Return lblCopyright.Text
        End Get
        Set(value As String)
            lblCopyright.Text = value
        End Set
    End Property

    Public Property DonationText As String
        Get
            Return lblDonation.Text
        End Get
        Set(value As String)
            lblDonation.Text = value
        End Set
    End Property

    Public Property Version As String
        Get
            Return lblVersion.Text
        End Get
        Set(value As String)
            lblVersion.Text = value
        End Set
    End Property

    Public Property VersionDate As String
        Get
            Return lblVersionDate.Text
        End Get
        Set(value As String)
            lblVersionDate.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Closes the whole hosting form, not just this control. When the control has no parent form,
    ''' the click does nothing.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Only close form if this is hosted in a form.
        If Me.ParentForm IsNot Nothing Then
            Me.ParentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies the property values into their display controls. These values are read only once, so
    ''' later changes to LogoName, LogoImage or Description are not shown.
    ''' </summary>
    Private Sub ucAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            picLogoName.Image = LogoName
            picLogo.Image = LogoImage
            lblDescription.Text = Description
            lblVersion.Text = Version
            lblVersionDate.Text = VersionDate
            ' Remove yellow highlight.
            tpLicenced.BackColor = Me.BackColor
            tpDonation.BackColor = Me.BackColor
            ' Clearing the captions hides the page titles, so only the page contents are visible.
            tpLicenced.Text = ""
            tpDonation.Text = ""
        Catch ex As Exception
            ' The error is passed to the host through ErrorRaised rather than thrown, so a failed
            ' load leaves the control partly filled.
            RaiseEvent ErrorRaised(New ErrorDetail(LogStates.LSError, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, ex))
        End Try
    End Sub

    Private Sub lblWebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblWebsite.LinkClicked
        LoadWebPage(Website)
    End Sub

    Private Sub lblLicence_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblLicence.LinkClicked
        LoadWebPage(LicenceURL)
    End Sub

    Private Sub lblDocumentation_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblDocumentation.LinkClicked
        LoadWebPage(DocumentationURL)
    End Sub

    Private Sub cmdDonate_Click(sender As Object, e As EventArgs) Handles cmdDonate.Click
        ' Opens a fixed donation page through the same LoadWebPage path as the other links.
        LoadWebPage("https://www.paypal.com/donate/?hosted_button_id=YOUR_BUTTON_ID")
    End Sub

    Private Sub LoadWebPage(ByVal sPageURL)
        Try
            If sPageURL Is Nothing Then
                ' Leave as there's no page
            ElseIf sPageURL.ToLower.StartsWith("http") Then
                Process.Start(sPageURL)
            Else
                Process.Start("http://" & sPageURL)
            End If
        Catch ex As Exception
            RaiseEvent ErrorRaised(New ErrorDetail(LogStates.LSError, ex.Message & ": " & sPageURL, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, ex))
        End Try
    End Sub


End Class
