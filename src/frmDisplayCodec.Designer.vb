<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayCodec
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisplayCodec))
        Me.lblLineStat1 = New System.Windows.Forms.Label
        Me.lblLineStat0 = New System.Windows.Forms.Label
        Me.AutodialGrid = New System.Windows.Forms.DataGridView
        Me.btnAutodial = New System.Windows.Forms.Button
        Me.btnHangup = New System.Windows.Forms.Button
        Me.btnManualDial = New System.Windows.Forms.Button
        Me.lblLine1 = New System.Windows.Forms.Label
        Me.lblLine0 = New System.Windows.Forms.Label
        Me.lblConnectedTo = New System.Windows.Forms.Label
        Me.lblBitrate = New System.Windows.Forms.Label
        Me.lblSampleRate = New System.Windows.Forms.Label
        Me.lblTransmit = New System.Windows.Forms.Label
        Me.lblReceive = New System.Windows.Forms.Label
        Me.cmbBitrate = New System.Windows.Forms.ComboBox
        Me.cmbSampleRate = New System.Windows.Forms.ComboBox
        Me.cmbTransmit = New System.Windows.Forms.ComboBox
        Me.cmbReceive = New System.Windows.Forms.ComboBox
        Me.txtConnectedTo = New System.Windows.Forms.Label
        Me.lblSendSync = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblReceiveSync = New System.Windows.Forms.Label
        Me.lblIsAlive = New System.Windows.Forms.Label
        Me.lblLineConnected = New System.Windows.Forms.Label
        Me.ovlReceiveSync = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.ovlSendSync = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.ovlLineConnected = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.ovlIsAlive = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.timIsAlive = New System.Windows.Forms.Timer(Me.components)
        CType(Me.AutodialGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLineStat1
        '
        Me.lblLineStat1.BackColor = System.Drawing.Color.White
        Me.lblLineStat1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineStat1.Location = New System.Drawing.Point(364, 431)
        Me.lblLineStat1.Name = "lblLineStat1"
        Me.lblLineStat1.Size = New System.Drawing.Size(173, 16)
        Me.lblLineStat1.TabIndex = 3
        '
        'lblLineStat0
        '
        Me.lblLineStat0.BackColor = System.Drawing.Color.White
        Me.lblLineStat0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineStat0.Location = New System.Drawing.Point(85, 431)
        Me.lblLineStat0.Name = "lblLineStat0"
        Me.lblLineStat0.Size = New System.Drawing.Size(173, 16)
        Me.lblLineStat0.TabIndex = 2
        '
        'AutodialGrid
        '
        Me.AutodialGrid.AllowUserToAddRows = False
        Me.AutodialGrid.AllowUserToDeleteRows = False
        Me.AutodialGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.AutodialGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.AutodialGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AutodialGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.AutodialGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AutodialGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.AutodialGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.AutodialGrid.Location = New System.Drawing.Point(0, 0)
        Me.AutodialGrid.MultiSelect = False
        Me.AutodialGrid.Name = "AutodialGrid"
        Me.AutodialGrid.ReadOnly = True
        Me.AutodialGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AutodialGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.AutodialGrid.RowHeadersVisible = False
        Me.AutodialGrid.RowTemplate.Height = 17
        Me.AutodialGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.AutodialGrid.Size = New System.Drawing.Size(547, 271)
        Me.AutodialGrid.TabIndex = 4
        '
        'btnAutodial
        '
        Me.btnAutodial.Location = New System.Drawing.Point(463, 280)
        Me.btnAutodial.Name = "btnAutodial"
        Me.btnAutodial.Size = New System.Drawing.Size(80, 32)
        Me.btnAutodial.TabIndex = 5
        Me.btnAutodial.Text = "Auto Dial"
        Me.btnAutodial.UseVisualStyleBackColor = True
        '
        'btnHangup
        '
        Me.btnHangup.Location = New System.Drawing.Point(463, 379)
        Me.btnHangup.Name = "btnHangup"
        Me.btnHangup.Size = New System.Drawing.Size(80, 32)
        Me.btnHangup.TabIndex = 6
        Me.btnHangup.Text = "Hangup"
        Me.btnHangup.UseVisualStyleBackColor = True
        '
        'btnManualDial
        '
        Me.btnManualDial.Location = New System.Drawing.Point(463, 330)
        Me.btnManualDial.Name = "btnManualDial"
        Me.btnManualDial.Size = New System.Drawing.Size(80, 32)
        Me.btnManualDial.TabIndex = 7
        Me.btnManualDial.Text = "Manual Dial"
        Me.btnManualDial.UseVisualStyleBackColor = True
        '
        'lblLine1
        '
        Me.lblLine1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine1.Location = New System.Drawing.Point(286, 432)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(72, 15)
        Me.lblLine1.TabIndex = 11
        Me.lblLine1.Text = "Line Status 2"
        Me.lblLine1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLine0
        '
        Me.lblLine0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine0.Location = New System.Drawing.Point(6, 432)
        Me.lblLine0.Name = "lblLine0"
        Me.lblLine0.Size = New System.Drawing.Size(73, 15)
        Me.lblLine0.TabIndex = 10
        Me.lblLine0.Text = "Line Status 1"
        Me.lblLine0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblConnectedTo
        '
        Me.lblConnectedTo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectedTo.Location = New System.Drawing.Point(212, 284)
        Me.lblConnectedTo.Name = "lblConnectedTo"
        Me.lblConnectedTo.Size = New System.Drawing.Size(84, 15)
        Me.lblConnectedTo.TabIndex = 12
        Me.lblConnectedTo.Text = "Connected To"
        Me.lblConnectedTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBitrate
        '
        Me.lblBitrate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBitrate.Location = New System.Drawing.Point(212, 312)
        Me.lblBitrate.Name = "lblBitrate"
        Me.lblBitrate.Size = New System.Drawing.Size(84, 15)
        Me.lblBitrate.TabIndex = 13
        Me.lblBitrate.Text = "Bitrate"
        Me.lblBitrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSampleRate
        '
        Me.lblSampleRate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleRate.Location = New System.Drawing.Point(212, 340)
        Me.lblSampleRate.Name = "lblSampleRate"
        Me.lblSampleRate.Size = New System.Drawing.Size(84, 15)
        Me.lblSampleRate.TabIndex = 14
        Me.lblSampleRate.Text = "Sample Rate"
        Me.lblSampleRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTransmit
        '
        Me.lblTransmit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransmit.Location = New System.Drawing.Point(212, 368)
        Me.lblTransmit.Name = "lblTransmit"
        Me.lblTransmit.Size = New System.Drawing.Size(84, 15)
        Me.lblTransmit.TabIndex = 15
        Me.lblTransmit.Text = "Transmit"
        Me.lblTransmit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReceive
        '
        Me.lblReceive.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceive.Location = New System.Drawing.Point(212, 396)
        Me.lblReceive.Name = "lblReceive"
        Me.lblReceive.Size = New System.Drawing.Size(84, 15)
        Me.lblReceive.TabIndex = 16
        Me.lblReceive.Text = "Receive"
        Me.lblReceive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBitrate
        '
        Me.cmbBitrate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBitrate.FormattingEnabled = True
        Me.cmbBitrate.Location = New System.Drawing.Point(302, 309)
        Me.cmbBitrate.Name = "cmbBitrate"
        Me.cmbBitrate.Size = New System.Drawing.Size(146, 22)
        Me.cmbBitrate.TabIndex = 17
        '
        'cmbSampleRate
        '
        Me.cmbSampleRate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSampleRate.FormattingEnabled = True
        Me.cmbSampleRate.Location = New System.Drawing.Point(302, 337)
        Me.cmbSampleRate.Name = "cmbSampleRate"
        Me.cmbSampleRate.Size = New System.Drawing.Size(146, 22)
        Me.cmbSampleRate.TabIndex = 18
        '
        'cmbTransmit
        '
        Me.cmbTransmit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTransmit.FormattingEnabled = True
        Me.cmbTransmit.Location = New System.Drawing.Point(302, 365)
        Me.cmbTransmit.Name = "cmbTransmit"
        Me.cmbTransmit.Size = New System.Drawing.Size(146, 22)
        Me.cmbTransmit.TabIndex = 19
        '
        'cmbReceive
        '
        Me.cmbReceive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReceive.FormattingEnabled = True
        Me.cmbReceive.Location = New System.Drawing.Point(302, 393)
        Me.cmbReceive.Name = "cmbReceive"
        Me.cmbReceive.Size = New System.Drawing.Size(146, 22)
        Me.cmbReceive.TabIndex = 20
        '
        'txtConnectedTo
        '
        Me.txtConnectedTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtConnectedTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtConnectedTo.Location = New System.Drawing.Point(302, 280)
        Me.txtConnectedTo.Name = "txtConnectedTo"
        Me.txtConnectedTo.Size = New System.Drawing.Size(146, 22)
        Me.txtConnectedTo.TabIndex = 21
        Me.txtConnectedTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSendSync
        '
        Me.lblSendSync.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendSync.Location = New System.Drawing.Point(59, 316)
        Me.lblSendSync.Name = "lblSendSync"
        Me.lblSendSync.Size = New System.Drawing.Size(84, 15)
        Me.lblSendSync.TabIndex = 22
        Me.lblSendSync.Text = "Send Sync"
        Me.lblSendSync.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Location = New System.Drawing.Point(3, 276)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(60, 23)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(62, 276)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(60, 23)
        Me.btnEdit.TabIndex = 24
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(121, 276)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 23)
        Me.btnDelete.TabIndex = 25
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblReceiveSync
        '
        Me.lblReceiveSync.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiveSync.Location = New System.Drawing.Point(59, 340)
        Me.lblReceiveSync.Name = "lblReceiveSync"
        Me.lblReceiveSync.Size = New System.Drawing.Size(84, 15)
        Me.lblReceiveSync.TabIndex = 26
        Me.lblReceiveSync.Text = "Receive Sync"
        Me.lblReceiveSync.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIsAlive
        '
        Me.lblIsAlive.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsAlive.Location = New System.Drawing.Point(59, 365)
        Me.lblIsAlive.Name = "lblIsAlive"
        Me.lblIsAlive.Size = New System.Drawing.Size(84, 15)
        Me.lblIsAlive.TabIndex = 27
        Me.lblIsAlive.Text = "Codec Is Alive"
        Me.lblIsAlive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLineConnected
        '
        Me.lblLineConnected.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineConnected.Location = New System.Drawing.Point(46, 388)
        Me.lblLineConnected.Name = "lblLineConnected"
        Me.lblLineConnected.Size = New System.Drawing.Size(97, 15)
        Me.lblLineConnected.TabIndex = 28
        Me.lblLineConnected.Text = "Line Connected"
        Me.lblLineConnected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ovlReceiveSync
        '
        Me.ovlReceiveSync.FillColor = System.Drawing.Color.Red
        Me.ovlReceiveSync.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlReceiveSync.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlReceiveSync.Location = New System.Drawing.Point(147, 339)
        Me.ovlReceiveSync.Name = "ovlReceiveSync"
        Me.ovlReceiveSync.Size = New System.Drawing.Size(16, 16)
        '
        'ovlSendSync
        '
        Me.ovlSendSync.FillColor = System.Drawing.Color.Red
        Me.ovlSendSync.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlSendSync.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlSendSync.Location = New System.Drawing.Point(147, 315)
        Me.ovlSendSync.Name = "ovlSendSync"
        Me.ovlSendSync.Size = New System.Drawing.Size(16, 16)
        '
        'ovlLineConnected
        '
        Me.ovlLineConnected.FillColor = System.Drawing.Color.Red
        Me.ovlLineConnected.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlLineConnected.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlLineConnected.Location = New System.Drawing.Point(147, 387)
        Me.ovlLineConnected.Name = "ovlLineConnected"
        Me.ovlLineConnected.Size = New System.Drawing.Size(16, 16)
        '
        'ovlIsAlive
        '
        Me.ovlIsAlive.FillColor = System.Drawing.Color.Red
        Me.ovlIsAlive.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.ovlIsAlive.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.ovlIsAlive.Location = New System.Drawing.Point(147, 364)
        Me.ovlIsAlive.Name = "ovlIsAlive"
        Me.ovlIsAlive.Size = New System.Drawing.Size(16, 16)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.ovlIsAlive, Me.ovlLineConnected, Me.ovlSendSync, Me.ovlReceiveSync})
        Me.ShapeContainer1.Size = New System.Drawing.Size(547, 456)
        Me.ShapeContainer1.TabIndex = 29
        Me.ShapeContainer1.TabStop = False
        '
        'timIsAlive
        '
        Me.timIsAlive.Enabled = True
        Me.timIsAlive.Interval = 45000
        '
        'frmDisplayCodec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(547, 456)
        Me.Controls.Add(Me.lblLineConnected)
        Me.Controls.Add(Me.lblIsAlive)
        Me.Controls.Add(Me.lblReceiveSync)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblSendSync)
        Me.Controls.Add(Me.txtConnectedTo)
        Me.Controls.Add(Me.cmbReceive)
        Me.Controls.Add(Me.cmbTransmit)
        Me.Controls.Add(Me.cmbSampleRate)
        Me.Controls.Add(Me.cmbBitrate)
        Me.Controls.Add(Me.lblReceive)
        Me.Controls.Add(Me.lblTransmit)
        Me.Controls.Add(Me.lblSampleRate)
        Me.Controls.Add(Me.lblBitrate)
        Me.Controls.Add(Me.lblConnectedTo)
        Me.Controls.Add(Me.lblLine1)
        Me.Controls.Add(Me.lblLine0)
        Me.Controls.Add(Me.btnManualDial)
        Me.Controls.Add(Me.btnHangup)
        Me.Controls.Add(Me.btnAutodial)
        Me.Controls.Add(Me.AutodialGrid)
        Me.Controls.Add(Me.lblLineStat1)
        Me.Controls.Add(Me.lblLineStat0)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDisplayCodec"
        Me.Text = "Codec"
        CType(Me.AutodialGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblLineStat1 As System.Windows.Forms.Label
    Friend WithEvents lblLineStat0 As System.Windows.Forms.Label
    Friend WithEvents AutodialGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btnAutodial As System.Windows.Forms.Button
    Friend WithEvents btnHangup As System.Windows.Forms.Button
    Friend WithEvents btnManualDial As System.Windows.Forms.Button
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents lblLine0 As System.Windows.Forms.Label
    Friend WithEvents lblConnectedTo As System.Windows.Forms.Label
    Friend WithEvents lblBitrate As System.Windows.Forms.Label
    Friend WithEvents lblSampleRate As System.Windows.Forms.Label
    Friend WithEvents lblTransmit As System.Windows.Forms.Label
    Friend WithEvents lblReceive As System.Windows.Forms.Label
    Friend WithEvents cmbBitrate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSampleRate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTransmit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReceive As System.Windows.Forms.ComboBox
    Friend WithEvents txtConnectedTo As System.Windows.Forms.Label
    Friend WithEvents lblSendSync As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblReceiveSync As System.Windows.Forms.Label
    Friend WithEvents lblIsAlive As System.Windows.Forms.Label
    Friend WithEvents lblLineConnected As System.Windows.Forms.Label
    Friend WithEvents ovlReceiveSync As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ovlSendSync As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ovlLineConnected As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ovlIsAlive As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents timIsAlive As System.Windows.Forms.Timer
End Class
