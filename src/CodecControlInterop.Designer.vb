<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodecControlInterop
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblLineStat0 = New System.Windows.Forms.Label()
        Me.lblLineStat1 = New System.Windows.Forms.Label()
        Me.lblCodecName = New System.Windows.Forms.Label()
        Me.lblReceiveSync = New System.Windows.Forms.Label()
        Me.lblLineConnected = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ovlIsAlive = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.ovlSendSync = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.ovlLineConnected = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.ovlReceiveSync = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.lblIsAlive = New System.Windows.Forms.Label()
        Me.lblSendSync = New System.Windows.Forms.Label()
        Me.lblLine0 = New System.Windows.Forms.Label()
        Me.lblLine1 = New System.Windows.Forms.Label()
        Me.timIsAlive = New System.Windows.Forms.Timer(Me.components)
        Me.timStatPoll = New System.Windows.Forms.Timer(Me.components)
        Me.pbxWaiting = New System.Windows.Forms.PictureBox()
        CType(Me.pbxWaiting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLineStat0
        '
        Me.lblLineStat0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineStat0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineStat0.Location = New System.Drawing.Point(39, 56)
        Me.lblLineStat0.Name = "lblLineStat0"
        Me.lblLineStat0.Size = New System.Drawing.Size(162, 15)
        Me.lblLineStat0.TabIndex = 0
        Me.lblLineStat0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLineStat1
        '
        Me.lblLineStat1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineStat1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineStat1.Location = New System.Drawing.Point(39, 74)
        Me.lblLineStat1.Name = "lblLineStat1"
        Me.lblLineStat1.Size = New System.Drawing.Size(162, 15)
        Me.lblLineStat1.TabIndex = 1
        Me.lblLineStat1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCodecName
        '
        Me.lblCodecName.BackColor = System.Drawing.SystemColors.Control
        Me.lblCodecName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodecName.Location = New System.Drawing.Point(0, 0)
        Me.lblCodecName.Name = "lblCodecName"
        Me.lblCodecName.Size = New System.Drawing.Size(207, 17)
        Me.lblCodecName.TabIndex = 2
        Me.lblCodecName.Text = "Zephyr Name"
        Me.lblCodecName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReceiveSync
        '
        Me.lblReceiveSync.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiveSync.Location = New System.Drawing.Point(0, 19)
        Me.lblReceiveSync.Name = "lblReceiveSync"
        Me.lblReceiveSync.Size = New System.Drawing.Size(89, 14)
        Me.lblReceiveSync.TabIndex = 3
        Me.lblReceiveSync.Text = "Receive Sync"
        Me.lblReceiveSync.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLineConnected
        '
        Me.lblLineConnected.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineConnected.Location = New System.Drawing.Point(0, 36)
        Me.lblLineConnected.Name = "lblLineConnected"
        Me.lblLineConnected.Size = New System.Drawing.Size(86, 14)
        Me.lblLineConnected.TabIndex = 4
        Me.lblLineConnected.Text = "Line Connected"
        Me.lblLineConnected.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.ovlIsAlive, Me.ovlSendSync, Me.ovlLineConnected, Me.ovlReceiveSync})
        Me.ShapeContainer1.Size = New System.Drawing.Size(209, 94)
        Me.ShapeContainer1.TabIndex = 5
        Me.ShapeContainer1.TabStop = False
        '
        'ovlIsAlive
        '
        Me.ovlIsAlive.Enabled = False
        Me.ovlIsAlive.FillColor = System.Drawing.Color.Red
        Me.ovlIsAlive.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlIsAlive.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlIsAlive.Location = New System.Drawing.Point(118, 38)
        Me.ovlIsAlive.Name = "ovlIsAlive"
        Me.ovlIsAlive.Size = New System.Drawing.Size(10, 10)
        '
        'ovlSendSync
        '
        Me.ovlSendSync.Enabled = False
        Me.ovlSendSync.FillColor = System.Drawing.Color.Red
        Me.ovlSendSync.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlSendSync.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlSendSync.Location = New System.Drawing.Point(118, 21)
        Me.ovlSendSync.Name = "ovlSendSync"
        Me.ovlSendSync.Size = New System.Drawing.Size(10, 10)
        '
        'ovlLineConnected
        '
        Me.ovlLineConnected.Enabled = False
        Me.ovlLineConnected.FillColor = System.Drawing.Color.Red
        Me.ovlLineConnected.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlLineConnected.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlLineConnected.Location = New System.Drawing.Point(95, 38)
        Me.ovlLineConnected.Name = "ovlLineConnected"
        Me.ovlLineConnected.Size = New System.Drawing.Size(10, 10)
        '
        'ovlReceiveSync
        '
        Me.ovlReceiveSync.Enabled = False
        Me.ovlReceiveSync.FillColor = System.Drawing.Color.Red
        Me.ovlReceiveSync.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlReceiveSync.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlReceiveSync.Location = New System.Drawing.Point(95, 21)
        Me.ovlReceiveSync.Name = "ovlReceiveSync"
        Me.ovlReceiveSync.Size = New System.Drawing.Size(10, 10)
        '
        'lblIsAlive
        '
        Me.lblIsAlive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsAlive.Location = New System.Drawing.Point(134, 36)
        Me.lblIsAlive.Name = "lblIsAlive"
        Me.lblIsAlive.Size = New System.Drawing.Size(70, 14)
        Me.lblIsAlive.TabIndex = 7
        Me.lblIsAlive.Text = "Codec Alive"
        Me.lblIsAlive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSendSync
        '
        Me.lblSendSync.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendSync.Location = New System.Drawing.Point(134, 19)
        Me.lblSendSync.Name = "lblSendSync"
        Me.lblSendSync.Size = New System.Drawing.Size(70, 14)
        Me.lblSendSync.TabIndex = 6
        Me.lblSendSync.Text = "Send Sync"
        Me.lblSendSync.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLine0
        '
        Me.lblLine0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine0.Location = New System.Drawing.Point(0, 56)
        Me.lblLine0.Name = "lblLine0"
        Me.lblLine0.Size = New System.Drawing.Size(36, 15)
        Me.lblLine0.TabIndex = 8
        Me.lblLine0.Text = "Line 1"
        Me.lblLine0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLine1
        '
        Me.lblLine1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine1.Location = New System.Drawing.Point(0, 74)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(36, 15)
        Me.lblLine1.TabIndex = 9
        Me.lblLine1.Text = "Line 2"
        Me.lblLine1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'timIsAlive
        '
        Me.timIsAlive.Enabled = True
        Me.timIsAlive.Interval = 45000
        '
        'timStatPoll
        '
        Me.timStatPoll.Interval = 15000
        '
        'pbxWaiting
        '
        Me.pbxWaiting.Location = New System.Drawing.Point(0, 0)
        Me.pbxWaiting.Name = "pbxWaiting"
        Me.pbxWaiting.Size = New System.Drawing.Size(27, 16)
        Me.pbxWaiting.TabIndex = 10
        Me.pbxWaiting.TabStop = False
        Me.pbxWaiting.Visible = False
        '
        'CodecControlInterop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.pbxWaiting)
        Me.Controls.Add(Me.lblLineStat1)
        Me.Controls.Add(Me.lblLine1)
        Me.Controls.Add(Me.lblLine0)
        Me.Controls.Add(Me.lblIsAlive)
        Me.Controls.Add(Me.lblSendSync)
        Me.Controls.Add(Me.lblLineConnected)
        Me.Controls.Add(Me.lblReceiveSync)
        Me.Controls.Add(Me.lblCodecName)
        Me.Controls.Add(Me.lblLineStat0)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "CodecControlInterop"
        Me.Size = New System.Drawing.Size(209, 94)
        CType(Me.pbxWaiting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblLineStat0 As System.Windows.Forms.Label
    Friend WithEvents lblLineStat1 As System.Windows.Forms.Label
    Friend WithEvents lblCodecName As System.Windows.Forms.Label
    Friend WithEvents lblReceiveSync As System.Windows.Forms.Label
    Friend WithEvents lblLineConnected As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents ovlReceiveSync As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ovlLineConnected As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ovlIsAlive As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ovlSendSync As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents lblIsAlive As System.Windows.Forms.Label
    Friend WithEvents lblSendSync As System.Windows.Forms.Label
    Friend WithEvents lblLine0 As System.Windows.Forms.Label
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents timIsAlive As System.Windows.Forms.Timer
    Friend WithEvents timStatPoll As System.Windows.Forms.Timer
    Friend WithEvents pbxWaiting As System.Windows.Forms.PictureBox
End Class
