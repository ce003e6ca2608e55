<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucErrorLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucErrorLog))
        Me.lstOutput = New System.Windows.Forms.ListView()
        Me.colTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSummary = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDetail = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colRpt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLocation = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdHide = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstOutput
        '
        Me.lstOutput.BackColor = System.Drawing.SystemColors.Window
        Me.lstOutput.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTime, Me.colSummary, Me.colDetail, Me.colRpt, Me.colLocation})
        Me.lstOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstOutput.HideSelection = False
        Me.lstOutput.Location = New System.Drawing.Point(0, 0)
        Me.lstOutput.Name = "lstOutput"
        Me.lstOutput.Size = New System.Drawing.Size(800, 450)
        Me.lstOutput.SmallImageList = Me.imlIcons
        Me.lstOutput.StateImageList = Me.imlIcons
        Me.lstOutput.TabIndex = 9
        Me.lstOutput.UseCompatibleStateImageBehavior = False
        Me.lstOutput.View = System.Windows.Forms.View.Details
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        Me.colTime.Width = 120
        '
        'colSummary
        '
        Me.colSummary.Text = "Summary"
        Me.colSummary.Width = 208
        '
        'colDetail
        '
        Me.colDetail.Text = "Detail"
        Me.colDetail.Width = 350
        '
        'colRpt
        '
        Me.colRpt.Text = "Rpt"
        Me.colRpt.Width = 30
        '
        'colLocation
        '
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 200
        '
        'imlIcons
        '
        Me.imlIcons.ImageStream = CType(resources.GetObject("imlIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcons.Images.SetKeyName(0, "Icons.32x32.Information.png")
        Me.imlIcons.Images.SetKeyName(1, "Icons.32x32.Warning.png")
        Me.imlIcons.Images.SetKeyName(2, "Icons.32x32.Error.png")
        '
        'cmdHide
        '
        Me.cmdHide.Location = New System.Drawing.Point(770, 0)
        Me.cmdHide.Name = "cmdHide"
        Me.cmdHide.Size = New System.Drawing.Size(30, 23)
        Me.cmdHide.TabIndex = 10
        Me.cmdHide.Text = "X"
        Me.cmdHide.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Location = New System.Drawing.Point(0, 428)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(800, 22)
        Me.lblStatus.TabIndex = 59
        Me.lblStatus.Text = "Status"
        '
        'ucErrorLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdHide)
        Me.Controls.Add(Me.lstOutput)
        Me.Name = "ucErrorLog"
        Me.Size = New System.Drawing.Size(800, 450)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstOutput As ListView
    Friend WithEvents colTime As ColumnHeader
    Friend WithEvents colSummary As ColumnHeader
    Friend WithEvents colDetail As ColumnHeader
    Friend WithEvents colRpt As ColumnHeader
    Friend WithEvents imlIcons As ImageList
    Friend WithEvents colLocation As ColumnHeader
    Friend WithEvents cmdHide As Button
    Friend WithEvents lblStatus As Label
End Class
