<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CmdHelp As System.Windows.Forms.Button
    Public WithEvents cmbCrossData As System.Windows.Forms.ComboBox
    Public WithEvents cmbReqDataType As System.Windows.Forms.ComboBox
    Public WithEvents cmbChi As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdSetParams As System.Windows.Forms.Button
    Public WithEvents cmbTypes As System.Windows.Forms.ComboBox
    Public WithEvents cmdStopSource As System.Windows.Forms.Button
    Public WithEvents cmdStartDAC As System.Windows.Forms.Button
    Public WithEvents picGraph As System.Windows.Forms.PictureBox
    Public WithEvents cmdStopADC As System.Windows.Forms.Button
    Public WithEvents cmdStartADC As System.Windows.Forms.Button
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents _Label9_1 As System.Windows.Forms.Label
    Public WithEvents _Label9_2 As System.Windows.Forms.Label
    Public WithEvents _Label9_3 As System.Windows.Forms.Label
    Public WithEvents _Label9_4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblState As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frameTextBox As System.Windows.Forms.TextBox
    Public WithEvents Label9 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdHelp = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmbCrossData = New System.Windows.Forms.ComboBox
        Me.cmbReqDataType = New System.Windows.Forms.ComboBox
        Me.cmbChi = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdSetParams = New System.Windows.Forms.Button
        Me.cmbTypes = New System.Windows.Forms.ComboBox
        Me.cmdStopSource = New System.Windows.Forms.Button
        Me.cmdStartDAC = New System.Windows.Forms.Button
        Me.picGraph = New System.Windows.Forms.PictureBox
        Me.cmdStopADC = New System.Windows.Forms.Button
        Me.cmdStartADC = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me._Label9_1 = New System.Windows.Forms.Label
        Me._Label9_2 = New System.Windows.Forms.Label
        Me._Label9_3 = New System.Windows.Forms.Label
        Me._Label9_4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.Label9 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.frameTextBox = New System.Windows.Forms.TextBox
        Me.Frame1.SuspendLayout()
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdHelp
        '
        Me.CmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.CmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdHelp.Location = New System.Drawing.Point(376, 16)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdHelp.Size = New System.Drawing.Size(81, 25)
        Me.CmdHelp.TabIndex = 19
        Me.CmdHelp.Text = "Help"
        Me.CmdHelp.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmbCrossData)
        Me.Frame1.Controls.Add(Me.cmbReqDataType)
        Me.Frame1.Controls.Add(Me.cmbChi)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(248, 120)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(217, 113)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Measurement"
        '
        'cmbCrossData
        '
        Me.cmbCrossData.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCrossData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCrossData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCrossData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCrossData.Items.AddRange(New Object() {"YData", "Real", "Imag", "XData"})
        Me.cmbCrossData.Location = New System.Drawing.Point(104, 86)
        Me.cmbCrossData.Name = "cmbCrossData"
        Me.cmbCrossData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCrossData.Size = New System.Drawing.Size(89, 22)
        Me.cmbCrossData.TabIndex = 20
        '
        'cmbReqDataType
        '
        Me.cmbReqDataType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReqDataType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbReqDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReqDataType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReqDataType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbReqDataType.Location = New System.Drawing.Point(120, 24)
        Me.cmbReqDataType.Name = "cmbReqDataType"
        Me.cmbReqDataType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbReqDataType.Size = New System.Drawing.Size(73, 22)
        Me.cmbReqDataType.TabIndex = 12
        '
        'cmbChi
        '
        Me.cmbChi.BackColor = System.Drawing.SystemColors.Window
        Me.cmbChi.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbChi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbChi.Location = New System.Drawing.Point(136, 56)
        Me.cmbChi.Name = "cmbChi"
        Me.cmbChi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbChi.Size = New System.Drawing.Size(57, 22)
        Me.cmbChi.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Display Mode"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(104, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Measurement Type"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(121, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Measurement Channel"
        '
        'cmdSetParams
        '
        Me.cmdSetParams.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetParams.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetParams.Location = New System.Drawing.Point(48, 184)
        Me.cmdSetParams.Name = "cmdSetParams"
        Me.cmdSetParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetParams.Size = New System.Drawing.Size(169, 25)
        Me.cmdSetParams.TabIndex = 8
        Me.cmdSetParams.Text = "Set Parameters"
        Me.cmdSetParams.UseVisualStyleBackColor = False
        '
        'cmbTypes
        '
        Me.cmbTypes.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTypes.Location = New System.Drawing.Point(368, 94)
        Me.cmbTypes.Name = "cmbTypes"
        Me.cmbTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTypes.Size = New System.Drawing.Size(97, 22)
        Me.cmbTypes.TabIndex = 5
        '
        'cmdStopSource
        '
        Me.cmdStopSource.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStopSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopSource.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStopSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStopSource.Location = New System.Drawing.Point(128, 104)
        Me.cmdStopSource.Name = "cmdStopSource"
        Me.cmdStopSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopSource.Size = New System.Drawing.Size(113, 25)
        Me.cmdStopSource.TabIndex = 4
        Me.cmdStopSource.Text = "Stop Source"
        Me.cmdStopSource.UseVisualStyleBackColor = False
        '
        'cmdStartDAC
        '
        Me.cmdStartDAC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartDAC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartDAC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartDAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartDAC.Location = New System.Drawing.Point(8, 104)
        Me.cmdStartDAC.Name = "cmdStartDAC"
        Me.cmdStartDAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartDAC.Size = New System.Drawing.Size(113, 25)
        Me.cmdStartDAC.TabIndex = 3
        Me.cmdStartDAC.Text = "Start Source"
        Me.cmdStartDAC.UseVisualStyleBackColor = False
        '
        'picGraph
        '
        Me.picGraph.BackColor = System.Drawing.SystemColors.MenuText
        Me.picGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.picGraph.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picGraph.ForeColor = System.Drawing.Color.Green
        Me.picGraph.Location = New System.Drawing.Point(8, 263)
        Me.picGraph.Name = "picGraph"
        Me.picGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picGraph.Size = New System.Drawing.Size(457, 161)
        Me.picGraph.TabIndex = 2
        Me.picGraph.TabStop = False
        '
        'cmdStopADC
        '
        Me.cmdStopADC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStopADC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopADC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStopADC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStopADC.Location = New System.Drawing.Point(128, 144)
        Me.cmdStopADC.Name = "cmdStopADC"
        Me.cmdStopADC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopADC.Size = New System.Drawing.Size(113, 25)
        Me.cmdStopADC.TabIndex = 1
        Me.cmdStopADC.Text = "Stop measurement"
        Me.cmdStopADC.UseVisualStyleBackColor = False
        '
        'cmdStartADC
        '
        Me.cmdStartADC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartADC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartADC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartADC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartADC.Location = New System.Drawing.Point(8, 144)
        Me.cmdStartADC.Name = "cmdStartADC"
        Me.cmdStartADC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartADC.Size = New System.Drawing.Size(113, 25)
        Me.cmdStartADC.TabIndex = 0
        Me.cmdStartADC.Text = "Start measurement"
        Me.cmdStartADC.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(121, 17)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Instructions"
        '
        '_Label9_1
        '
        Me._Label9_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label9_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_1, CType(1, Short))
        Me._Label9_1.Location = New System.Drawing.Point(16, 24)
        Me._Label9_1.Name = "_Label9_1"
        Me._Label9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_1.Size = New System.Drawing.Size(281, 17)
        Me._Label9_1.TabIndex = 17
        Me._Label9_1.Text = "1. Select Source and Measurement Settings"
        '
        '_Label9_2
        '
        Me._Label9_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label9_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_2, CType(2, Short))
        Me._Label9_2.Location = New System.Drawing.Point(16, 40)
        Me._Label9_2.Name = "_Label9_2"
        Me._Label9_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_2.Size = New System.Drawing.Size(265, 17)
        Me._Label9_2.TabIndex = 16
        Me._Label9_2.Text = "2. Click Set Parameters and set front end parameters"
        '
        '_Label9_3
        '
        Me._Label9_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label9_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_3, CType(3, Short))
        Me._Label9_3.Location = New System.Drawing.Point(16, 56)
        Me._Label9_3.Name = "_Label9_3"
        Me._Label9_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_3.Size = New System.Drawing.Size(145, 17)
        Me._Label9_3.TabIndex = 15
        Me._Label9_3.Text = "3. Click Start Source"
        '
        '_Label9_4
        '
        Me._Label9_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label9_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_4, CType(4, Short))
        Me._Label9_4.Location = New System.Drawing.Point(16, 72)
        Me._Label9_4.Name = "_Label9_4"
        Me._Label9_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_4.Size = New System.Drawing.Size(145, 17)
        Me._Label9_4.TabIndex = 14
        Me._Label9_4.Text = "4. Click Start Measurement"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(256, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Source Wave Type"
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.SystemColors.Control
        Me.lblState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblState.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(16, 216)
        Me.lblState.Name = "lblState"
        Me.lblState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblState.Size = New System.Drawing.Size(137, 17)
        Me.lblState.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(175, 243)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(130, 17)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Current Frame Number:"
        '
        'frameTextBox
        '
        Me.frameTextBox.Location = New System.Drawing.Point(328, 237)
        Me.frameTextBox.Name = "frameTextBox"
        Me.frameTextBox.ReadOnly = True
        Me.frameTextBox.Size = New System.Drawing.Size(137, 20)
        Me.frameTextBox.TabIndex = 21
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(476, 438)
        Me.Controls.Add(Me.frameTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdSetParams)
        Me.Controls.Add(Me.cmbTypes)
        Me.Controls.Add(Me.cmdStopSource)
        Me.Controls.Add(Me.cmdStartDAC)
        Me.Controls.Add(Me.picGraph)
        Me.Controls.Add(Me.cmdStopADC)
        Me.Controls.Add(Me.cmdStartADC)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me._Label9_1)
        Me.Controls.Add(Me._Label9_2)
        Me.Controls.Add(Me._Label9_3)
        Me.Controls.Add(Me._Label9_4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblState)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Measurement Sample VB"
        Me.Frame1.ResumeLayout(False)
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
