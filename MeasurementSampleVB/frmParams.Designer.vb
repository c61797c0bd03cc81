Option Strict Off
Option Explicit On
Partial Friend Class frmParams
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmParams))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ToolTip1.Active = True
		Me.Text = "Params"
		Me.ClientSize = New System.Drawing.Size(346, 280)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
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
		Me.Name = "frmParams"
		Me.CmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.txtNumber = New System.Windows.Forms.TextBox
		Me.cmbType = New System.Windows.Forms.ComboBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.CmbBlockSize = New System.Windows.Forms.ComboBox
		Me.cmbWindow = New System.Windows.Forms.ComboBox
		Me.cmbSpan = New System.Windows.Forms.ComboBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmbRange = New System.Windows.Forms.ComboBox
		Me.cmbCoupling = New System.Windows.Forms.ComboBox
		Me.chkEnable = New System.Windows.Forms.CheckBox
		Me.cmbInput = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.CmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CmdCancel.Text = "Cancel"
		Me.CmdCancel.Size = New System.Drawing.Size(73, 25)
		Me.CmdCancel.Location = New System.Drawing.Point(184, 240)
		Me.CmdCancel.TabIndex = 20
		Me.CmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.CmdCancel.CausesValidation = True
		Me.CmdCancel.Enabled = True
		Me.CmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdCancel.TabStop = True
		Me.CmdCancel.Name = "CmdCancel"
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOK.Text = "OK"
		Me.cmdOK.Size = New System.Drawing.Size(73, 25)
		Me.cmdOK.Location = New System.Drawing.Point(89, 240)
		Me.cmdOK.TabIndex = 19
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.CausesValidation = True
		Me.cmdOK.Enabled = True
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.TabStop = True
		Me.cmdOK.Name = "cmdOK"
		Me.Frame3.Text = "Average"
		Me.Frame3.Size = New System.Drawing.Size(329, 49)
		Me.Frame3.Location = New System.Drawing.Point(8, 176)
		Me.Frame3.TabIndex = 14
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Enabled = True
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Visible = True
		Me.Frame3.Name = "Frame3"
		Me.txtNumber.AutoSize = False
		Me.txtNumber.Size = New System.Drawing.Size(73, 21)
		Me.txtNumber.Location = New System.Drawing.Point(240, 18)
		Me.txtNumber.TabIndex = 17
		Me.txtNumber.Text = "Text1"
		Me.txtNumber.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumber.AcceptsReturn = True
		Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumber.CausesValidation = True
		Me.txtNumber.Enabled = True
		Me.txtNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumber.HideSelection = True
		Me.txtNumber.ReadOnly = False
		Me.txtNumber.MaxLength = 0
		Me.txtNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumber.MultiLine = False
		Me.txtNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumber.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtNumber.TabStop = True
		Me.txtNumber.Visible = True
		Me.txtNumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtNumber.Name = "txtNumber"
		Me.cmbType.Size = New System.Drawing.Size(89, 21)
		Me.cmbType.Location = New System.Drawing.Point(64, 18)
		Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbType.TabIndex = 15
		Me.cmbType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbType.CausesValidation = True
		Me.cmbType.Enabled = True
		Me.cmbType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbType.IntegralHeight = True
		Me.cmbType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbType.Sorted = False
		Me.cmbType.TabStop = True
		Me.cmbType.Visible = True
		Me.cmbType.Name = "cmbType"
		Me.Label9.Text = "Number:"
		Me.Label9.Size = New System.Drawing.Size(57, 17)
		Me.Label9.Location = New System.Drawing.Point(176, 20)
		Me.Label9.TabIndex = 18
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Enabled = True
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.UseMnemonic = True
		Me.Label9.Visible = True
		Me.Label9.AutoSize = False
		Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label9.Name = "Label9"
		Me.Label8.Text = "Type:"
		Me.Label8.Size = New System.Drawing.Size(57, 17)
		Me.Label8.Location = New System.Drawing.Point(8, 20)
		Me.Label8.TabIndex = 16
		Me.Label8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Enabled = True
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.UseMnemonic = True
		Me.Label8.Visible = True
		Me.Label8.AutoSize = False
		Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label8.Name = "Label8"
		Me.Frame2.Text = "MeasSetup"
		Me.Frame2.Size = New System.Drawing.Size(329, 81)
		Me.Frame2.Location = New System.Drawing.Point(8, 88)
		Me.Frame2.TabIndex = 8
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Enabled = True
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Visible = True
		Me.Frame2.Name = "Frame2"
		Me.CmbBlockSize.Size = New System.Drawing.Size(105, 21)
		Me.CmbBlockSize.Location = New System.Drawing.Point(72, 20)
		Me.CmbBlockSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CmbBlockSize.TabIndex = 21
		Me.CmbBlockSize.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmbBlockSize.BackColor = System.Drawing.SystemColors.Window
		Me.CmbBlockSize.CausesValidation = True
		Me.CmbBlockSize.Enabled = True
		Me.CmbBlockSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CmbBlockSize.IntegralHeight = True
		Me.CmbBlockSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmbBlockSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmbBlockSize.Sorted = False
		Me.CmbBlockSize.TabStop = True
		Me.CmbBlockSize.Visible = True
		Me.CmbBlockSize.Name = "CmbBlockSize"
		Me.cmbWindow.Size = New System.Drawing.Size(201, 21)
		Me.cmbWindow.Location = New System.Drawing.Point(72, 54)
		Me.cmbWindow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbWindow.TabIndex = 13
		Me.cmbWindow.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbWindow.BackColor = System.Drawing.SystemColors.Window
		Me.cmbWindow.CausesValidation = True
		Me.cmbWindow.Enabled = True
		Me.cmbWindow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbWindow.IntegralHeight = True
		Me.cmbWindow.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbWindow.Sorted = False
		Me.cmbWindow.TabStop = True
		Me.cmbWindow.Visible = True
		Me.cmbWindow.Name = "cmbWindow"
		Me.cmbSpan.Size = New System.Drawing.Size(73, 21)
		Me.cmbSpan.Location = New System.Drawing.Point(240, 20)
		Me.cmbSpan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSpan.TabIndex = 11
		Me.cmbSpan.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSpan.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSpan.CausesValidation = True
		Me.cmbSpan.Enabled = True
		Me.cmbSpan.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSpan.IntegralHeight = True
		Me.cmbSpan.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSpan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSpan.Sorted = False
		Me.cmbSpan.TabStop = True
		Me.cmbSpan.Visible = True
		Me.cmbSpan.Name = "cmbSpan"
		Me.Label7.Text = "Window:"
		Me.Label7.Size = New System.Drawing.Size(57, 17)
		Me.Label7.Location = New System.Drawing.Point(8, 56)
		Me.Label7.TabIndex = 12
		Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.Label5.Text = "Span:"
		Me.Label5.Size = New System.Drawing.Size(33, 17)
		Me.Label5.Location = New System.Drawing.Point(192, 24)
		Me.Label5.TabIndex = 10
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Enabled = True
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.UseMnemonic = True
		Me.Label5.Visible = True
		Me.Label5.AutoSize = False
		Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label5.Name = "Label5"
		Me.Label4.Text = "BlockSize:"
		Me.Label4.Size = New System.Drawing.Size(57, 17)
		Me.Label4.Location = New System.Drawing.Point(8, 24)
		Me.Label4.TabIndex = 9
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Enabled = True
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.UseMnemonic = True
		Me.Label4.Visible = True
		Me.Label4.AutoSize = False
		Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label4.Name = "Label4"
		Me.Frame1.Text = "Input"
		Me.Frame1.Size = New System.Drawing.Size(329, 73)
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.TabIndex = 0
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Enabled = True
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Visible = True
		Me.Frame1.Name = "Frame1"
		Me.cmbRange.Size = New System.Drawing.Size(81, 21)
		Me.cmbRange.Location = New System.Drawing.Point(232, 42)
		Me.cmbRange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbRange.TabIndex = 6
		Me.cmbRange.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbRange.BackColor = System.Drawing.SystemColors.Window
		Me.cmbRange.CausesValidation = True
		Me.cmbRange.Enabled = True
		Me.cmbRange.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbRange.IntegralHeight = True
		Me.cmbRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbRange.Sorted = False
		Me.cmbRange.TabStop = True
		Me.cmbRange.Visible = True
		Me.cmbRange.Name = "cmbRange"
		Me.cmbCoupling.Size = New System.Drawing.Size(97, 21)
		Me.cmbCoupling.Location = New System.Drawing.Point(72, 42)
		Me.cmbCoupling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbCoupling.TabIndex = 4
		Me.cmbCoupling.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbCoupling.BackColor = System.Drawing.SystemColors.Window
		Me.cmbCoupling.CausesValidation = True
		Me.cmbCoupling.Enabled = True
		Me.cmbCoupling.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCoupling.IntegralHeight = True
		Me.cmbCoupling.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCoupling.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCoupling.Sorted = False
		Me.cmbCoupling.TabStop = True
		Me.cmbCoupling.Visible = True
		Me.cmbCoupling.Name = "cmbCoupling"
		Me.chkEnable.Text = "Enable"
		Me.chkEnable.Size = New System.Drawing.Size(65, 13)
		Me.chkEnable.Location = New System.Drawing.Point(176, 18)
		Me.chkEnable.TabIndex = 2
		Me.chkEnable.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkEnable.BackColor = System.Drawing.SystemColors.Control
		Me.chkEnable.CausesValidation = True
		Me.chkEnable.Enabled = True
		Me.chkEnable.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEnable.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnable.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkEnable.TabStop = True
		Me.chkEnable.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkEnable.Visible = True
		Me.chkEnable.Name = "chkEnable"
		Me.cmbInput.Size = New System.Drawing.Size(65, 21)
		Me.cmbInput.Location = New System.Drawing.Point(72, 14)
		Me.cmbInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbInput.TabIndex = 1
		Me.cmbInput.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbInput.BackColor = System.Drawing.SystemColors.Window
		Me.cmbInput.CausesValidation = True
		Me.cmbInput.Enabled = True
		Me.cmbInput.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbInput.IntegralHeight = True
		Me.cmbInput.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbInput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbInput.Sorted = False
		Me.cmbInput.TabStop = True
		Me.cmbInput.Visible = True
		Me.cmbInput.Name = "cmbInput"
		Me.Label3.Text = "Range:"
		Me.Label3.Size = New System.Drawing.Size(49, 17)
		Me.Label3.Location = New System.Drawing.Point(184, 44)
		Me.Label3.TabIndex = 7
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.Label2.Text = "Coupling:"
		Me.Label2.Size = New System.Drawing.Size(49, 17)
		Me.Label2.Location = New System.Drawing.Point(16, 44)
		Me.Label2.TabIndex = 5
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Enabled = True
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.UseMnemonic = True
		Me.Label2.Visible = True
		Me.Label2.AutoSize = False
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label2.Name = "Label2"
		Me.Label1.Text = "Channel:"
		Me.Label1.Size = New System.Drawing.Size(49, 17)
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.TabIndex = 3
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Enabled = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Controls.Add(CmdCancel)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(Frame3)
		Me.Controls.Add(Frame2)
		Me.Controls.Add(Frame1)
		Me.Frame3.Controls.Add(txtNumber)
		Me.Frame3.Controls.Add(cmbType)
		Me.Frame3.Controls.Add(Label9)
		Me.Frame3.Controls.Add(Label8)
		Me.Frame2.Controls.Add(CmbBlockSize)
		Me.Frame2.Controls.Add(cmbWindow)
		Me.Frame2.Controls.Add(cmbSpan)
		Me.Frame2.Controls.Add(Label7)
		Me.Frame2.Controls.Add(Label5)
		Me.Frame2.Controls.Add(Label4)
		Me.Frame1.Controls.Add(cmbRange)
		Me.Frame1.Controls.Add(cmbCoupling)
		Me.Frame1.Controls.Add(chkEnable)
		Me.Frame1.Controls.Add(cmbInput)
		Me.Frame1.Controls.Add(Label3)
		Me.Frame1.Controls.Add(Label2)
		Me.Frame1.Controls.Add(Label1)
	End Sub
#End Region 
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
	Public WithEvents CmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtNumber As System.Windows.Forms.TextBox
	Public WithEvents cmbType As System.Windows.Forms.ComboBox
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents CmbBlockSize As System.Windows.Forms.ComboBox
	Public WithEvents cmbWindow As System.Windows.Forms.ComboBox
	Public WithEvents cmbSpan As System.Windows.Forms.ComboBox
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmbRange As System.Windows.Forms.ComboBox
	Public WithEvents cmbCoupling As System.Windows.Forms.ComboBox
	Public WithEvents chkEnable As System.Windows.Forms.CheckBox
	Public WithEvents cmbInput As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
End Class
