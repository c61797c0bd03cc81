Partial Class frmMain
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdStartADC As System.Windows.Forms.Button
	Public WithEvents cmdStartDAC As System.Windows.Forms.Button
	Public WithEvents cmdStopDAC As System.Windows.Forms.Button
	Public WithEvents cmdStopADC As System.Windows.Forms.Button
	Public WithEvents fCmd As System.Windows.Forms.GroupBox
	Public WithEvents cmbTypes As System.Windows.Forms.ComboBox
	Public WithEvents EnLWR As System.Windows.Forms.CheckBox
	Public WithEvents RecTime As System.Windows.Forms.TextBox
	Public WithEvents FileFolder As System.Windows.Forms.TextBox
	Public WithEvents btnSet As System.Windows.Forms.Button
	Public WithEvents btnGet As System.Windows.Forms.Button
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents fSetting As System.Windows.Forms.GroupBox
	Public WithEvents picGraph As System.Windows.Forms.PictureBox
	Public WithEvents LabelLine5 As System.Windows.Forms.Label
	Public WithEvents _LabelLine4_4 As System.Windows.Forms.Label
	Public WithEvents _LabelLine3_3 As System.Windows.Forms.Label
	Public WithEvents _LabelLine2_2 As System.Windows.Forms.Label
	Public WithEvents _LabelLine1_1 As System.Windows.Forms.Label
	Public WithEvents LabInstruction As System.Windows.Forms.Label
	Public WithEvents LabelLine1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelLine2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelLine3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelLine4 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ToolTip1.Active = True
		Me.CmdHelp = New System.Windows.Forms.Button
		Me.fCmd = New System.Windows.Forms.GroupBox
		Me.cmdStartADC = New System.Windows.Forms.Button
		Me.cmdStartDAC = New System.Windows.Forms.Button
		Me.cmdStopDAC = New System.Windows.Forms.Button
		Me.cmdStopADC = New System.Windows.Forms.Button
		Me.fSetting = New System.Windows.Forms.GroupBox
		Me.cmbTypes = New System.Windows.Forms.ComboBox
		Me.EnLWR = New System.Windows.Forms.CheckBox
		Me.RecTime = New System.Windows.Forms.TextBox
		Me.FileFolder = New System.Windows.Forms.TextBox
		Me.btnSet = New System.Windows.Forms.Button
		Me.btnGet = New System.Windows.Forms.Button
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.picGraph = New System.Windows.Forms.PictureBox
		Me.LabelLine5 = New System.Windows.Forms.Label
		Me._LabelLine4_4 = New System.Windows.Forms.Label
		Me._LabelLine3_3 = New System.Windows.Forms.Label
		Me._LabelLine2_2 = New System.Windows.Forms.Label
		Me._LabelLine1_1 = New System.Windows.Forms.Label
		Me.LabInstruction = New System.Windows.Forms.Label
		Me.LabelLine1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.LabelLine2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.LabelLine3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.LabelLine4 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		CType(Me.LabelLine1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LabelLine2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LabelLine3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LabelLine4, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Throughput Sample VB"
		Me.ClientSize = New System.Drawing.Size(632, 316)
		Me.Location = New System.Drawing.Point(84, 160)
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmMain"
		Me.CmdHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CmdHelp.Text = "Help"
		Me.CmdHelp.Size = New System.Drawing.Size(73, 25)
		Me.CmdHelp.Location = New System.Drawing.Point(280, 80)
		Me.CmdHelp.TabIndex = 22
		Me.CmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.CmdHelp.CausesValidation = True
		Me.CmdHelp.Enabled = True
		Me.CmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdHelp.TabStop = True
		Me.CmdHelp.Name = "CmdHelp"
		Me.fCmd.Text = " Command "
		Me.fCmd.Size = New System.Drawing.Size(249, 81)
		Me.fCmd.Location = New System.Drawing.Point(368, 216)
		Me.fCmd.TabIndex = 6
		Me.fCmd.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fCmd.BackColor = System.Drawing.SystemColors.Control
		Me.fCmd.Enabled = True
		Me.fCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fCmd.Visible = True
		Me.fCmd.Name = "fCmd"
		Me.cmdStartADC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdStartADC.Text = "Start"
		Me.cmdStartADC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStartADC.Location = New System.Drawing.Point(16, 16)
		Me.cmdStartADC.TabIndex = 15
		Me.cmdStartADC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStartADC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartADC.CausesValidation = True
		Me.cmdStartADC.Enabled = True
		Me.cmdStartADC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartADC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartADC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartADC.TabStop = True
		Me.cmdStartADC.Name = "cmdStartADC"
		Me.cmdStartDAC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdStartDAC.Text = "Start Source"
		Me.cmdStartDAC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStartDAC.Location = New System.Drawing.Point(16, 48)
		Me.cmdStartDAC.TabIndex = 14
		Me.cmdStartDAC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStartDAC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartDAC.CausesValidation = True
		Me.cmdStartDAC.Enabled = True
		Me.cmdStartDAC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartDAC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartDAC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartDAC.TabStop = True
		Me.cmdStartDAC.Name = "cmdStartDAC"
		Me.cmdStopDAC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdStopDAC.Text = "Stop Source"
		Me.cmdStopDAC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStopDAC.Location = New System.Drawing.Point(128, 48)
		Me.cmdStopDAC.TabIndex = 8
		Me.cmdStopDAC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStopDAC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStopDAC.CausesValidation = True
		Me.cmdStopDAC.Enabled = True
		Me.cmdStopDAC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStopDAC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStopDAC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStopDAC.TabStop = True
		Me.cmdStopDAC.Name = "cmdStopDAC"
		Me.cmdStopADC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdStopADC.Text = "Stop"
		Me.cmdStopADC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStopADC.Location = New System.Drawing.Point(128, 16)
		Me.cmdStopADC.TabIndex = 7
		Me.cmdStopADC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStopADC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStopADC.CausesValidation = True
		Me.cmdStopADC.Enabled = True
		Me.cmdStopADC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStopADC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStopADC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStopADC.TabStop = True
		Me.cmdStopADC.Name = "cmdStopADC"
		Me.fSetting.Text = " Setting "
		Me.fSetting.Size = New System.Drawing.Size(249, 193)
		Me.fSetting.Location = New System.Drawing.Point(368, 8)
		Me.fSetting.TabIndex = 1
		Me.fSetting.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fSetting.BackColor = System.Drawing.SystemColors.Control
		Me.fSetting.Enabled = True
		Me.fSetting.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fSetting.Visible = True
		Me.fSetting.Name = "fSetting"
		Me.cmbTypes.Size = New System.Drawing.Size(129, 21)
		Me.cmbTypes.Location = New System.Drawing.Point(112, 48)
		Me.cmbTypes.TabIndex = 10
		Me.cmbTypes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbTypes.BackColor = System.Drawing.SystemColors.Window
		Me.cmbTypes.CausesValidation = True
		Me.cmbTypes.Enabled = True
		Me.cmbTypes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbTypes.IntegralHeight = True
		Me.cmbTypes.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbTypes.Sorted = False
		Me.cmbTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
		Me.cmbTypes.TabStop = True
		Me.cmbTypes.Visible = True
		Me.cmbTypes.Name = "cmbTypes"
		Me.EnLWR.Text = "Enable Throughput"
		Me.EnLWR.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnLWR.Size = New System.Drawing.Size(161, 16)
		Me.EnLWR.Location = New System.Drawing.Point(16, 24)
		Me.EnLWR.TabIndex = 9
		Me.EnLWR.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.EnLWR.BackColor = System.Drawing.SystemColors.Control
		Me.EnLWR.CausesValidation = True
		Me.EnLWR.Enabled = True
		Me.EnLWR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.EnLWR.Cursor = System.Windows.Forms.Cursors.Default
		Me.EnLWR.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.EnLWR.Appearance = System.Windows.Forms.Appearance.Normal
		Me.EnLWR.TabStop = True
		Me.EnLWR.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.EnLWR.Visible = True
		Me.EnLWR.Name = "EnLWR"
		Me.RecTime.AutoSize = False
		Me.RecTime.Size = New System.Drawing.Size(73, 21)
		Me.RecTime.Location = New System.Drawing.Point(168, 80)
		Me.RecTime.TabIndex = 5
		Me.RecTime.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RecTime.AcceptsReturn = True
		Me.RecTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.RecTime.BackColor = System.Drawing.SystemColors.Window
		Me.RecTime.CausesValidation = True
		Me.RecTime.Enabled = True
		Me.RecTime.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RecTime.HideSelection = True
		Me.RecTime.ReadOnly = False
		Me.RecTime.Maxlength = 0
		Me.RecTime.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RecTime.MultiLine = False
		Me.RecTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RecTime.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.RecTime.TabStop = True
		Me.RecTime.Visible = True
		Me.RecTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.RecTime.Name = "RecTime"
		Me.FileFolder.AutoSize = False
		Me.FileFolder.Size = New System.Drawing.Size(217, 21)
		Me.FileFolder.Location = New System.Drawing.Point(16, 128)
		Me.FileFolder.TabIndex = 4
		Me.FileFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FileFolder.AcceptsReturn = True
		Me.FileFolder.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.FileFolder.BackColor = System.Drawing.SystemColors.Window
		Me.FileFolder.CausesValidation = True
		Me.FileFolder.Enabled = True
		Me.FileFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FileFolder.HideSelection = True
		Me.FileFolder.ReadOnly = False
		Me.FileFolder.Maxlength = 0
		Me.FileFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FileFolder.MultiLine = False
		Me.FileFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FileFolder.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FileFolder.TabStop = True
		Me.FileFolder.Visible = True
		Me.FileFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.FileFolder.Name = "FileFolder"
		Me.btnSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnSet.Text = "Set Parameters"
		Me.btnSet.Size = New System.Drawing.Size(105, 25)
		Me.btnSet.Location = New System.Drawing.Point(128, 160)
		Me.btnSet.TabIndex = 3
		Me.btnSet.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSet.BackColor = System.Drawing.SystemColors.Control
		Me.btnSet.CausesValidation = True
		Me.btnSet.Enabled = True
		Me.btnSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSet.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSet.TabStop = True
		Me.btnSet.Name = "btnSet"
		Me.btnGet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnGet.Text = "Get Parameters"
		Me.btnGet.Size = New System.Drawing.Size(105, 25)
		Me.btnGet.Location = New System.Drawing.Point(16, 160)
		Me.btnGet.TabIndex = 2
		Me.btnGet.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnGet.BackColor = System.Drawing.SystemColors.Control
		Me.btnGet.CausesValidation = True
		Me.btnGet.Enabled = True
		Me.btnGet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnGet.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnGet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnGet.TabStop = True
		Me.btnGet.Name = "btnGet"
		Me.Label6.Text = "Record Time (seconds)"
		Me.Label6.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Size = New System.Drawing.Size(145, 25)
		Me.Label6.Location = New System.Drawing.Point(16, 78)
		Me.Label6.TabIndex = 13
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Enabled = True
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.UseMnemonic = True
		Me.Label6.Visible = True
		Me.Label6.AutoSize = False
		Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label6.Name = "Label6"
		Me.Label3.Text = "File Format"
		Me.Label3.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Size = New System.Drawing.Size(81, 25)
		Me.Label3.Location = New System.Drawing.Point(16, 48)
		Me.Label3.TabIndex = 12
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Enabled = True
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.UseMnemonic = True
		Me.Label3.Visible = True
		Me.Label3.AutoSize = False
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label3.Name = "Label3"
		Me.Label7.Text = "File Folder"
		Me.Label7.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.Size = New System.Drawing.Size(89, 25)
		Me.Label7.Location = New System.Drawing.Point(16, 104)
		Me.Label7.TabIndex = 11
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Enabled = True
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.UseMnemonic = True
		Me.Label7.Visible = True
		Me.Label7.AutoSize = False
		Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label7.Name = "Label7"
		Me.picGraph.BackColor = System.Drawing.SystemColors.MenuText
		Me.picGraph.ForeColor = System.Drawing.Color.Green
		Me.picGraph.Size = New System.Drawing.Size(353, 185)
		Me.picGraph.Location = New System.Drawing.Point(8, 112)
		Me.picGraph.TabIndex = 0
		Me.picGraph.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picGraph.Dock = System.Windows.Forms.DockStyle.None
		Me.picGraph.CausesValidation = True
		Me.picGraph.Enabled = True
		Me.picGraph.Cursor = System.Windows.Forms.Cursors.Default
		Me.picGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picGraph.TabStop = True
		Me.picGraph.Visible = True
		Me.picGraph.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
		Me.picGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picGraph.Name = "picGraph"
		Me.LabelLine5.Text = "5. Click Stop Measurement"
		Me.LabelLine5.Size = New System.Drawing.Size(201, 17)
		Me.LabelLine5.Location = New System.Drawing.Point(24, 88)
		Me.LabelLine5.TabIndex = 21
		Me.LabelLine5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelLine5.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LabelLine5.BackColor = System.Drawing.SystemColors.Control
		Me.LabelLine5.Enabled = True
		Me.LabelLine5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelLine5.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelLine5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelLine5.UseMnemonic = True
		Me.LabelLine5.Visible = True
		Me.LabelLine5.AutoSize = False
		Me.LabelLine5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LabelLine5.Name = "LabelLine5"
		Me._LabelLine4_4.Text = "4. Click Start and wait a few seconds"
		Me._LabelLine4_4.Size = New System.Drawing.Size(233, 17)
		Me._LabelLine4_4.Location = New System.Drawing.Point(24, 72)
		Me._LabelLine4_4.TabIndex = 20
		Me._LabelLine4_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelLine4_4.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._LabelLine4_4.BackColor = System.Drawing.SystemColors.Control
		Me._LabelLine4_4.Enabled = True
		Me._LabelLine4_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelLine4_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelLine4_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelLine4_4.UseMnemonic = True
		Me._LabelLine4_4.Visible = True
		Me._LabelLine4_4.AutoSize = False
		Me._LabelLine4_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._LabelLine4_4.Name = "_LabelLine4_4"
		Me._LabelLine3_3.Text = "3. Click Start Source (connect source to channel 1)"
		Me._LabelLine3_3.Size = New System.Drawing.Size(257, 17)
		Me._LabelLine3_3.Location = New System.Drawing.Point(24, 56)
		Me._LabelLine3_3.TabIndex = 19
		Me._LabelLine3_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelLine3_3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._LabelLine3_3.BackColor = System.Drawing.SystemColors.Control
		Me._LabelLine3_3.Enabled = True
		Me._LabelLine3_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelLine3_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelLine3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelLine3_3.UseMnemonic = True
		Me._LabelLine3_3.Visible = True
		Me._LabelLine3_3.AutoSize = False
		Me._LabelLine3_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._LabelLine3_3.Name = "_LabelLine3_3"
		Me._LabelLine2_2.Text = "2. Click Set Parameters"
		Me._LabelLine2_2.Size = New System.Drawing.Size(265, 17)
		Me._LabelLine2_2.Location = New System.Drawing.Point(24, 40)
		Me._LabelLine2_2.TabIndex = 18
		Me._LabelLine2_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelLine2_2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._LabelLine2_2.BackColor = System.Drawing.SystemColors.Control
		Me._LabelLine2_2.Enabled = True
		Me._LabelLine2_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelLine2_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelLine2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelLine2_2.UseMnemonic = True
		Me._LabelLine2_2.Visible = True
		Me._LabelLine2_2.AutoSize = False
		Me._LabelLine2_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._LabelLine2_2.Name = "_LabelLine2_2"
		Me._LabelLine1_1.Text = "1. Change the throughput settings"
		Me._LabelLine1_1.Size = New System.Drawing.Size(249, 17)
		Me._LabelLine1_1.Location = New System.Drawing.Point(24, 24)
		Me._LabelLine1_1.TabIndex = 17
		Me._LabelLine1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelLine1_1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._LabelLine1_1.BackColor = System.Drawing.SystemColors.Control
		Me._LabelLine1_1.Enabled = True
		Me._LabelLine1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._LabelLine1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelLine1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelLine1_1.UseMnemonic = True
		Me._LabelLine1_1.Visible = True
		Me._LabelLine1_1.AutoSize = False
		Me._LabelLine1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._LabelLine1_1.Name = "_LabelLine1_1"
		Me.LabInstruction.Text = "Instructions"
		Me.LabInstruction.Size = New System.Drawing.Size(121, 17)
		Me.LabInstruction.Location = New System.Drawing.Point(24, 8)
		Me.LabInstruction.TabIndex = 16
		Me.LabInstruction.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabInstruction.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LabInstruction.BackColor = System.Drawing.SystemColors.Control
		Me.LabInstruction.Enabled = True
		Me.LabInstruction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabInstruction.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabInstruction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabInstruction.UseMnemonic = True
		Me.LabInstruction.Visible = True
		Me.LabInstruction.AutoSize = False
		Me.LabInstruction.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LabInstruction.Name = "LabInstruction"
		Me.Controls.Add(CmdHelp)
		Me.Controls.Add(fCmd)
		Me.Controls.Add(fSetting)
		Me.Controls.Add(picGraph)
		Me.Controls.Add(LabelLine5)
		Me.Controls.Add(_LabelLine4_4)
		Me.Controls.Add(_LabelLine3_3)
		Me.Controls.Add(_LabelLine2_2)
		Me.Controls.Add(_LabelLine1_1)
		Me.Controls.Add(LabInstruction)
		Me.fCmd.Controls.Add(cmdStartADC)
		Me.fCmd.Controls.Add(cmdStartDAC)
		Me.fCmd.Controls.Add(cmdStopDAC)
		Me.fCmd.Controls.Add(cmdStopADC)
		Me.fSetting.Controls.Add(cmbTypes)
		Me.fSetting.Controls.Add(EnLWR)
		Me.fSetting.Controls.Add(RecTime)
		Me.fSetting.Controls.Add(FileFolder)
		Me.fSetting.Controls.Add(btnSet)
		Me.fSetting.Controls.Add(btnGet)
		Me.fSetting.Controls.Add(Label6)
		Me.fSetting.Controls.Add(Label3)
		Me.fSetting.Controls.Add(Label7)
		Me.LabelLine1.SetIndex(_LabelLine1_1, CType(1, Short))
		Me.LabelLine2.SetIndex(_LabelLine2_2, CType(2, Short))
		Me.LabelLine3.SetIndex(_LabelLine3_3, CType(3, Short))
		Me.LabelLine4.SetIndex(_LabelLine4_4, CType(4, Short))
		CType(Me.LabelLine4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LabelLine3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LabelLine2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LabelLine1, System.ComponentModel.ISupportInitialize).EndInit()
	End Sub
#End Region 
End Class
