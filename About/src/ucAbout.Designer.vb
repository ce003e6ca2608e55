<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAbout
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAbout))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblWebsite = New System.Windows.Forms.LinkLabel()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblVersionDate = New System.Windows.Forms.Label()
        Me.lblVersionCaption = New System.Windows.Forms.Label()
        Me.tabLicensing = New System.Windows.Forms.TabControl()
        Me.tpLicenced = New System.Windows.Forms.TabPage()
        Me.tpDonation = New System.Windows.Forms.TabPage()
        Me.lblLicence = New System.Windows.Forms.LinkLabel()
        Me.lblDonation = New System.Windows.Forms.Label()
        Me.lblDocumentation = New System.Windows.Forms.LinkLabel()
        Me.picDonateQR = New System.Windows.Forms.PictureBox()
        Me.cmdDonate = New System.Windows.Forms.Button()
        Me.picBy = New System.Windows.Forms.PictureBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.picLogoName = New System.Windows.Forms.PictureBox()
        Me.tabLicensing.SuspendLayout()
        Me.tpDonation.SuspendLayout()
        CType(Me.picDonateQR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(717, 397)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblDescription
        '
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescription.Location = New System.Drawing.Point(13, 85)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(365, 127)
        Me.lblDescription.TabIndex = 10
        Me.lblDescription.Text = "Description"
        '
        'lblWebsite
        '
        Me.lblWebsite.Location = New System.Drawing.Point(415, 172)
        Me.lblWebsite.Name = "lblWebsite"
        Me.lblWebsite.Size = New System.Drawing.Size(155, 17)
        Me.lblWebsite.TabIndex = 11
        Me.lblWebsite.TabStop = True
        Me.lblWebsite.Text = "Website"
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(415, 123)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(381, 17)
        Me.lblCopyright.TabIndex = 12
        Me.lblCopyright.Text = "Copyright © Dalrefen Computing Ltd (date)"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(456, 199)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblVersion.TabIndex = 13
        Me.lblVersion.Text = "Version"
        '
        'lblVersionDate
        '
        Me.lblVersionDate.AutoSize = True
        Me.lblVersionDate.Location = New System.Drawing.Point(625, 199)
        Me.lblVersionDate.Name = "lblVersionDate"
        Me.lblVersionDate.Size = New System.Drawing.Size(65, 13)
        Me.lblVersionDate.TabIndex = 14
        Me.lblVersionDate.Text = "VersionDate"
        '
        'lblVersionCaption
        '
        Me.lblVersionCaption.AutoSize = True
        Me.lblVersionCaption.Location = New System.Drawing.Point(412, 199)
        Me.lblVersionCaption.Name = "lblVersionCaption"
        Me.lblVersionCaption.Size = New System.Drawing.Size(45, 13)
        Me.lblVersionCaption.TabIndex = 15
        Me.lblVersionCaption.Text = "Version:"
        '
        'tabLicensing
        '
        Me.tabLicensing.Controls.Add(Me.tpLicenced)
        Me.tabLicensing.Controls.Add(Me.tpDonation)
        Me.tabLicensing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabLicensing.Location = New System.Drawing.Point(3, 227)
        Me.tabLicensing.Name = "tabLicensing"
        Me.tabLicensing.SelectedIndex = 0
        Me.tabLicensing.Size = New System.Drawing.Size(793, 164)
        Me.tabLicensing.TabIndex = 17
        '
        'tpLicenced
        '
        Me.tpLicenced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpLicenced.Location = New System.Drawing.Point(4, 22)
        Me.tpLicenced.Name = "tpLicenced"
        Me.tpLicenced.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLicenced.Size = New System.Drawing.Size(785, 177)
        Me.tpLicenced.TabIndex = 0
        Me.tpLicenced.Text = "Licenced Software"
        Me.tpLicenced.UseVisualStyleBackColor = True
        '
        'tpDonation
        '
        Me.tpDonation.Controls.Add(Me.picDonateQR)
        Me.tpDonation.Controls.Add(Me.cmdDonate)
        Me.tpDonation.Controls.Add(Me.lblLicence)
        Me.tpDonation.Controls.Add(Me.lblDonation)
        Me.tpDonation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpDonation.Location = New System.Drawing.Point(4, 22)
        Me.tpDonation.Name = "tpDonation"
        Me.tpDonation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDonation.Size = New System.Drawing.Size(785, 138)
        Me.tpDonation.TabIndex = 1
        Me.tpDonation.Text = "Donation Software"
        Me.tpDonation.UseVisualStyleBackColor = True
        '
        'lblLicence
        '
        Me.lblLicence.Location = New System.Drawing.Point(6, 79)
        Me.lblLicence.Name = "lblLicence"
        Me.lblLicence.Size = New System.Drawing.Size(367, 17)
        Me.lblLicence.TabIndex = 12
        Me.lblLicence.TabStop = True
        Me.lblLicence.Text = "Licence"
        '
        'lblDonation
        '
        Me.lblDonation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDonation.Location = New System.Drawing.Point(6, 3)
        Me.lblDonation.Name = "lblDonation"
        Me.lblDonation.Size = New System.Drawing.Size(365, 76)
        Me.lblDonation.TabIndex = 0
        Me.lblDonation.Text = resources.GetString("lblDonation.Text")
        '
        'lblDocumentation
        '
        Me.lblDocumentation.Location = New System.Drawing.Point(625, 172)
        Me.lblDocumentation.Name = "lblDocumentation"
        Me.lblDocumentation.Size = New System.Drawing.Size(155, 17)
        Me.lblDocumentation.TabIndex = 18
        Me.lblDocumentation.TabStop = True
        Me.lblDocumentation.Text = "Documentation"
        '
        'picDonateQR
        '
        Me.picDonateQR.Image = Global.About.My.Resources.Resources.QR_code
        Me.picDonateQR.Location = New System.Drawing.Point(649, 6)
        Me.picDonateQR.Name = "picDonateQR"
        Me.picDonateQR.Size = New System.Drawing.Size(130, 127)
        Me.picDonateQR.TabIndex = 14
        Me.picDonateQR.TabStop = False
        '
        'cmdDonate
        '
        Me.cmdDonate.Image = Global.About.My.Resources.Resources.btn_donateCC_LG
        Me.cmdDonate.Location = New System.Drawing.Point(424, 28)
        Me.cmdDonate.Name = "cmdDonate"
        Me.cmdDonate.Size = New System.Drawing.Size(178, 51)
        Me.cmdDonate.TabIndex = 13
        Me.cmdDonate.UseVisualStyleBackColor = True
        '
        'picBy
        '
        Me.picBy.Image = Global.About.My.Resources.Resources.byCaltavel
        Me.picBy.Location = New System.Drawing.Point(416, 85)
        Me.picBy.Name = "picBy"
        Me.picBy.Size = New System.Drawing.Size(381, 35)
        Me.picBy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBy.TabIndex = 9
        Me.picBy.TabStop = False
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(13, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(76, 76)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 8
        Me.picLogo.TabStop = False
        '
        'picLogoName
        '
        Me.picLogoName.Location = New System.Drawing.Point(416, 3)
        Me.picLogoName.Name = "picLogoName"
        Me.picLogoName.Size = New System.Drawing.Size(381, 76)
        Me.picLogoName.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogoName.TabIndex = 6
        Me.picLogoName.TabStop = False
        '
        'ucAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDocumentation)
        Me.Controls.Add(Me.tabLicensing)
        Me.Controls.Add(Me.lblVersionCaption)
        Me.Controls.Add(Me.lblVersionDate)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblWebsite)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.picBy)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.picLogoName)
        Me.Name = "ucAbout"
        Me.Size = New System.Drawing.Size(800, 431)
        Me.tabLicensing.ResumeLayout(False)
        Me.tpDonation.ResumeLayout(False)
        CType(Me.picDonateQR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picLogoName As PictureBox
    Friend WithEvents cmdOK As Button
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents picBy As PictureBox
    Friend WithEvents lblDescription As Label
    Friend WithEvents lblWebsite As LinkLabel
    Friend WithEvents lblCopyright As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents lblVersionDate As Label
    Friend WithEvents lblVersionCaption As Label
    Friend WithEvents tabLicensing As TabControl
    Friend WithEvents tpLicenced As TabPage
    Friend WithEvents tpDonation As TabPage
    Friend WithEvents lblDonation As Label
    Friend WithEvents lblLicence As LinkLabel
    Friend WithEvents lblDocumentation As LinkLabel
    Friend WithEvents cmdDonate As Button
    Friend WithEvents picDonateQR As PictureBox
End Class
