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
	Public WithEvents cmdStartDAC As System.Windows.Forms.Button
	Public WithEvents cmdStopDAC As System.Windows.Forms.Button
	Public WithEvents cmdStartADC As System.Windows.Forms.Button
	Public WithEvents cmdStopADC As System.Windows.Forms.Button
	Public WithEvents fCmd As System.Windows.Forms.GroupBox
	Public WithEvents Amplitude As System.Windows.Forms.TextBox
	Public WithEvents SinFreq As System.Windows.Forms.TextBox
	Public WithEvents BurstDutyCycle As System.Windows.Forms.TextBox
	Public WithEvents ControlCoupling As System.Windows.Forms.TextBox
	Public WithEvents btnSet As System.Windows.Forms.Button
	Public WithEvents btnGet As System.Windows.Forms.Button
	Public WithEvents cmbTypes As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents fSetting As System.Windows.Forms.GroupBox
	Public WithEvents picGraph As System.Windows.Forms.PictureBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents lblState As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CmdHelp = New System.Windows.Forms.Button
		Me.fCmd = New System.Windows.Forms.GroupBox
		Me.cmdStartDAC = New System.Windows.Forms.Button
		Me.cmdStopDAC = New System.Windows.Forms.Button
		Me.cmdStartADC = New System.Windows.Forms.Button
		Me.cmdStopADC = New System.Windows.Forms.Button
		Me.fSetting = New System.Windows.Forms.GroupBox
		Me.Amplitude = New System.Windows.Forms.TextBox
		Me.SinFreq = New System.Windows.Forms.TextBox
		Me.BurstDutyCycle = New System.Windows.Forms.TextBox
		Me.ControlCoupling = New System.Windows.Forms.TextBox
		Me.btnSet = New System.Windows.Forms.Button
		Me.btnGet = New System.Windows.Forms.Button
		Me.cmbTypes = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.picGraph = New System.Windows.Forms.PictureBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.lblState = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.fCmd.SuspendLayout()
		Me.fSetting.SuspendLayout()
		Me.SuspendLayout()
		'
		'CmdHelp
		'
		Me.CmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.CmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdHelp.Location = New System.Drawing.Point(552, 280)
		Me.CmdHelp.Name = "CmdHelp"
		Me.CmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdHelp.Size = New System.Drawing.Size(81, 33)
		Me.CmdHelp.TabIndex = 20
		Me.CmdHelp.Text = "Help"
		'
		'fCmd
		'
		Me.fCmd.BackColor = System.Drawing.SystemColors.Control
		Me.fCmd.Controls.Add(Me.cmdStartDAC)
		Me.fCmd.Controls.Add(Me.cmdStopDAC)
		Me.fCmd.Controls.Add(Me.cmdStartADC)
		Me.fCmd.Controls.Add(Me.cmdStopADC)
		Me.fCmd.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fCmd.Location = New System.Drawing.Point(384, 192)
		Me.fCmd.Name = "fCmd"
		Me.fCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fCmd.Size = New System.Drawing.Size(249, 81)
		Me.fCmd.TabIndex = 15
		Me.fCmd.TabStop = False
		Me.fCmd.Text = " Command "
		'
		'cmdStartDAC
		'
		Me.cmdStartDAC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartDAC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartDAC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStartDAC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartDAC.Location = New System.Drawing.Point(16, 48)
		Me.cmdStartDAC.Name = "cmdStartDAC"
		Me.cmdStartDAC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartDAC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStartDAC.TabIndex = 19
		Me.cmdStartDAC.Text = "Start Source"
		'
		'cmdStopDAC
		'
		Me.cmdStopDAC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStopDAC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStopDAC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStopDAC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStopDAC.Location = New System.Drawing.Point(128, 48)
		Me.cmdStopDAC.Name = "cmdStopDAC"
		Me.cmdStopDAC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStopDAC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStopDAC.TabIndex = 18
		Me.cmdStopDAC.Text = "Stop Source"
		'
		'cmdStartADC
		'
		Me.cmdStartADC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartADC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartADC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStartADC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartADC.Location = New System.Drawing.Point(16, 16)
		Me.cmdStartADC.Name = "cmdStartADC"
		Me.cmdStartADC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartADC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStartADC.TabIndex = 17
		Me.cmdStartADC.Text = "Start Measurement"
		'
		'cmdStopADC
		'
		Me.cmdStopADC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStopADC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStopADC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStopADC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStopADC.Location = New System.Drawing.Point(128, 16)
		Me.cmdStopADC.Name = "cmdStopADC"
		Me.cmdStopADC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStopADC.Size = New System.Drawing.Size(105, 25)
		Me.cmdStopADC.TabIndex = 16
		Me.cmdStopADC.Text = "Stop Measurement"
		'
		'fSetting
		'
		Me.fSetting.BackColor = System.Drawing.SystemColors.Control
		Me.fSetting.Controls.Add(Me.Amplitude)
		Me.fSetting.Controls.Add(Me.SinFreq)
		Me.fSetting.Controls.Add(Me.BurstDutyCycle)
		Me.fSetting.Controls.Add(Me.ControlCoupling)
		Me.fSetting.Controls.Add(Me.btnSet)
		Me.fSetting.Controls.Add(Me.btnGet)
		Me.fSetting.Controls.Add(Me.cmbTypes)
		Me.fSetting.Controls.Add(Me.Label3)
		Me.fSetting.Controls.Add(Me.Label4)
		Me.fSetting.Controls.Add(Me.Label5)
		Me.fSetting.Controls.Add(Me.Label6)
		Me.fSetting.Controls.Add(Me.Label7)
		Me.fSetting.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fSetting.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fSetting.Location = New System.Drawing.Point(384, 8)
		Me.fSetting.Name = "fSetting"
		Me.fSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fSetting.Size = New System.Drawing.Size(249, 177)
		Me.fSetting.TabIndex = 2
		Me.fSetting.TabStop = False
		Me.fSetting.Text = " Settings "
		'
		'Amplitude
		'
		Me.Amplitude.AcceptsReturn = True
		Me.Amplitude.AutoSize = False
		Me.Amplitude.BackColor = System.Drawing.SystemColors.Window
		Me.Amplitude.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Amplitude.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Amplitude.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Amplitude.Location = New System.Drawing.Point(112, 48)
		Me.Amplitude.MaxLength = 0
		Me.Amplitude.Name = "Amplitude"
		Me.Amplitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Amplitude.Size = New System.Drawing.Size(105, 21)
		Me.Amplitude.TabIndex = 9
		Me.Amplitude.Text = ""
		'
		'SinFreq
		'
		Me.SinFreq.AcceptsReturn = True
		Me.SinFreq.AutoSize = False
		Me.SinFreq.BackColor = System.Drawing.SystemColors.Window
		Me.SinFreq.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SinFreq.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SinFreq.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SinFreq.Location = New System.Drawing.Point(112, 72)
		Me.SinFreq.MaxLength = 0
		Me.SinFreq.Name = "SinFreq"
		Me.SinFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SinFreq.Size = New System.Drawing.Size(105, 19)
		Me.SinFreq.TabIndex = 8
		Me.SinFreq.Text = ""
		'
		'BurstDutyCycle
		'
		Me.BurstDutyCycle.AcceptsReturn = True
		Me.BurstDutyCycle.AutoSize = False
		Me.BurstDutyCycle.BackColor = System.Drawing.SystemColors.Window
		Me.BurstDutyCycle.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.BurstDutyCycle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BurstDutyCycle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.BurstDutyCycle.Location = New System.Drawing.Point(112, 96)
		Me.BurstDutyCycle.MaxLength = 0
		Me.BurstDutyCycle.Name = "BurstDutyCycle"
		Me.BurstDutyCycle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BurstDutyCycle.Size = New System.Drawing.Size(105, 19)
		Me.BurstDutyCycle.TabIndex = 7
		Me.BurstDutyCycle.Text = ""
		'
		'ControlCoupling
		'
		Me.ControlCoupling.AcceptsReturn = True
		Me.ControlCoupling.AutoSize = False
		Me.ControlCoupling.BackColor = System.Drawing.SystemColors.Window
		Me.ControlCoupling.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ControlCoupling.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ControlCoupling.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ControlCoupling.Location = New System.Drawing.Point(112, 120)
		Me.ControlCoupling.MaxLength = 0
		Me.ControlCoupling.Name = "ControlCoupling"
		Me.ControlCoupling.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ControlCoupling.Size = New System.Drawing.Size(105, 19)
		Me.ControlCoupling.TabIndex = 6
		Me.ControlCoupling.Text = ""
		'
		'btnSet
		'
		Me.btnSet.BackColor = System.Drawing.SystemColors.Control
		Me.btnSet.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSet.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSet.Location = New System.Drawing.Point(16, 144)
		Me.btnSet.Name = "btnSet"
		Me.btnSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSet.Size = New System.Drawing.Size(105, 25)
		Me.btnSet.TabIndex = 5
		Me.btnSet.Text = "Set Parameters"
		'
		'btnGet
		'
		Me.btnGet.BackColor = System.Drawing.SystemColors.Control
		Me.btnGet.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnGet.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnGet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnGet.Location = New System.Drawing.Point(128, 144)
		Me.btnGet.Name = "btnGet"
		Me.btnGet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnGet.Size = New System.Drawing.Size(97, 25)
		Me.btnGet.TabIndex = 4
		Me.btnGet.Text = "Get Parameters"
		'
		'cmbTypes
		'
		Me.cmbTypes.BackColor = System.Drawing.SystemColors.Window
		Me.cmbTypes.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbTypes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbTypes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbTypes.Location = New System.Drawing.Point(112, 16)
		Me.cmbTypes.Name = "cmbTypes"
		Me.cmbTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbTypes.Size = New System.Drawing.Size(105, 22)
		Me.cmbTypes.TabIndex = 3
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(89, 17)
		Me.Label3.TabIndex = 14
		Me.Label3.Text = "Signal Type"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 48)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(65, 17)
		Me.Label4.TabIndex = 13
		Me.Label4.Text = "Amplitude"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 72)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(65, 17)
		Me.Label5.TabIndex = 12
		Me.Label5.Text = "Sin Freq"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 96)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(97, 17)
		Me.Label6.TabIndex = 11
		Me.Label6.Text = "BurstDutyCycle"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(16, 120)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(97, 17)
		Me.Label7.TabIndex = 10
		Me.Label7.Text = "ControlCoupling"
		'
		'picGraph
		'
		Me.picGraph.BackColor = System.Drawing.SystemColors.MenuText
		Me.picGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picGraph.Cursor = System.Windows.Forms.Cursors.Default
		Me.picGraph.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picGraph.ForeColor = System.Drawing.Color.Green
		Me.picGraph.Location = New System.Drawing.Point(16, 88)
		Me.picGraph.Name = "picGraph"
		Me.picGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picGraph.Size = New System.Drawing.Size(361, 233)
		Me.picGraph.TabIndex = 0
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.Label8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.MenuText
		Me.Label8.Location = New System.Drawing.Point(16, 24)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(176, 57)
		Me.Label8.TabIndex = 21
		Me.Label8.Text = "1.  Select desired Source Settings    2.  Click on Set Parameters           3." & _
		"  Click Start Measurement           4.  Click Start Source"
		'
		'lblState
		'
		Me.lblState.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblState.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblState.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblState.Location = New System.Drawing.Point(384, 280)
		Me.lblState.Name = "lblState"
		Me.lblState.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblState.Size = New System.Drawing.Size(97, 17)
		Me.lblState.TabIndex = 1
		Me.lblState.Text = "Source Status"
		Me.lblState.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(8, 8)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(153, 17)
		Me.Label9.TabIndex = 22
		Me.Label9.Text = "Instructions"
		'
		'frmMain
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(640, 334)
		Me.Controls.Add(Me.CmdHelp)
		Me.Controls.Add(Me.fCmd)
		Me.Controls.Add(Me.fSetting)
		Me.Controls.Add(Me.picGraph)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.lblState)
		Me.Controls.Add(Me.Label9)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Source Sample VB"
		Me.fCmd.ResumeLayout(False)
		Me.fSetting.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
