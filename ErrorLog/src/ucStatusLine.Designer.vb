<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStatusLine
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucStatusLine))
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.lblIcon = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdDetails = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'imlIcons
        '
        Me.imlIcons.ImageStream = CType(resources.GetObject("imlIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcons.Images.SetKeyName(0, "Icons.32x32.Information.png")
        Me.imlIcons.Images.SetKeyName(1, "Icons.32x32.Warning.png")
        Me.imlIcons.Images.SetKeyName(2, "Icons.32x32.Error.png")
        '
        'lblIcon
        '
        Me.lblIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblIcon.ImageIndex = 2
        Me.lblIcon.ImageList = Me.imlIcons
        Me.lblIcon.Location = New System.Drawing.Point(0, 0)
        Me.lblIcon.Name = "lblIcon"
        Me.lblIcon.Size = New System.Drawing.Size(19, 20)
        Me.lblIcon.TabIndex = 66
        Me.lblIcon.Text = "    "
        Me.lblIcon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Location = New System.Drawing.Point(19, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(530, 20)
        Me.lblStatus.TabIndex = 67
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClear
        '
        Me.cmdClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdClear.Location = New System.Drawing.Point(524, 0)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(25, 20)
        Me.cmdClear.TabIndex = 69
        Me.cmdClear.Text = "X"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdDetails
        '
        Me.cmdDetails.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdDetails.Location = New System.Drawing.Point(497, 0)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.Size = New System.Drawing.Size(27, 20)
        Me.cmdDetails.TabIndex = 70
        Me.cmdDetails.Text = "..."
        Me.cmdDetails.UseVisualStyleBackColor = True
        '
        'ucStatusLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdDetails)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblIcon)
        Me.Name = "ucStatusLine"
        Me.Size = New System.Drawing.Size(549, 20)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Friend WithEvents lblIcon As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdDetails As Button
End Class
