' Edits the measurement settings of the ME4R object held by the main form's default instance. On
' load it fills the input, coupling, range, block size, span, window and averaging-type lists from
' the arrays ME4R reports, then selects the entry matching each current value. Input enable,
' coupling and range are written back to ME4R as soon as their controls change. Block size, span,
' window, averaging type and number are written only when OK passes its numeric check. Channel
' numbers passed to ME4R are the input list index plus one.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Friend Class frmParams
	Inherits System.Windows.Forms.Form
	
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmParams
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Creates a new form whenever none exists or the last one was disposed; the flag tells the
	''' constructor to register itself as the default during that creation.
	''' </summary>
	Public Shared Property DefInstance() As frmParams
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmParams
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmParams)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	'Added by the VB Upgrade Wizard
	Public Sub New()
		MyBase.New()
		' Only the first instance can become the default: one built by DefInstance, or the startup
		' form when this class declares the entry point. Reflection errors are swallowed.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
#End Region 
	
	''' <summary>
	''' Refills the averaging-type list, selects the current type and shows the current average
	''' count. SetType must run after the list is filled.
	''' </summary>
	Private Sub UpdateAverage()
		
		Dim valueCnt As Object
		Dim varNr As Object
		
		With frmMain.DefInstance.ME4R.Average
			' Removing from the end empties the list one item at a time.
			While cmbType.Items.Count > 0
				cmbType.Items.RemoveAt(cmbType.Items.Count - 1)
			End While
			
			varNr = .Types
			' Walking LBound to UBound copies the whole array whatever its lower bound.
			For valueCnt = LBound(varNr) To UBound(varNr)
				cmbType.Items.Add(varNr(valueCnt))
			Next 
			
			SetType()
			txtNumber.Text = CStr(.Number)
			
		End With
	End Sub
	'
	Private Sub SetType()
		
		Dim typeCnt As Object
		
		With frmMain.DefInstance.ME4R.Average
			' Items are compared by exact text. With no match the selection is left unchanged,
			' which after a refill means nothing is selected.
			For typeCnt = 0 To cmbType.Items.Count - 1
				If VB6.GetItemString(cmbType, typeCnt) = .Type Then
					cmbType.SelectedIndex = typeCnt
					Exit For
				End If
				
			Next 
		End With
	End Sub
	
	Private Sub UpdateMeasSetup()
		
		Dim varRange As Object
		Dim varSpans As Object
		Dim varWindow As Object
		Dim valueCnt As Object
		
		' Each of the three lists is rebuilt and then matched to the current value before the next
		' list starts.
		With frmMain.DefInstance.ME4R.MeasSetup
			While CmbBlockSize.Items.Count > 0
				CmbBlockSize.Items.RemoveAt(CmbBlockSize.Items.Count - 1)
			End While
			
			varRange = .BlockSizeRange
			For valueCnt = LBound(varRange) To UBound(varRange)
				CmbBlockSize.Items.Add(varRange(valueCnt))
			Next 
			
			SetBlockSize()
			
			While cmbSpan.Items.Count > 0
				cmbSpan.Items.RemoveAt(cmbSpan.Items.Count - 1)
			End While
			
			varSpans = .Spans
			For valueCnt = LBound(varSpans) To UBound(varSpans)
				cmbSpan.Items.Add(varSpans(valueCnt))
			Next 
			
			SetSpan()
			
			While cmbWindow.Items.Count > 0
				cmbWindow.Items.RemoveAt(cmbWindow.Items.Count - 1)
			End While
			
			varWindow = .Windows
			For valueCnt = LBound(varWindow) To UBound(varWindow)
				cmbWindow.Items.Add(varWindow(valueCnt))
			Next 
			
			SetWindow()
		End With
	End Sub
	
	Private Sub SetBlockSize()
		
		Dim blockCnt As Object
		
		With frmMain.DefInstance.ME4R.MeasSetup
			For blockCnt = 0 To CmbBlockSize.Items.Count - 1
				' The item text is converted with CDbl, so "1024" matches a block size of 1024 by
				' value. Item text that is not numeric raises a conversion error.
				If CDbl(VB6.GetItemString(CmbBlockSize, blockCnt)) = .BlockSize Then
					CmbBlockSize.SelectedIndex = blockCnt
					Exit For
				End If
			Next 
		End With
	End Sub
	
	Private Sub SetSpan()
		
		Dim spanCnt As Object
		
		With frmMain.DefInstance.ME4R.MeasSetup
			For spanCnt = 0 To cmbSpan.Items.Count - 1
				If CDbl(VB6.GetItemString(cmbSpan, spanCnt)) = .Span Then
					cmbSpan.SelectedIndex = spanCnt
					Exit For
				End If
			Next 
		End With
	End Sub
	
	Private Sub SetWindow()
		
		Dim windowCnt As Object
		
		With frmMain.DefInstance.ME4R.MeasSetup
			For windowCnt = 0 To cmbWindow.Items.Count - 1
				' Windows are matched by exact string, unlike block size and span.
				If VB6.GetItemString(cmbWindow, windowCnt) = .Window Then
					cmbWindow.SelectedIndex = windowCnt
					Exit For
				End If
			Next 
		End With
	End Sub
	
	
	Private Sub UpdateChannel()
		
		Dim i As Object
		Dim couplings As Object
		Dim ranges As Object
		
		While cmbInput.Items.Count > 0
			cmbInput.Items.RemoveAt(cmbInput.Items.Count - 1)
		End While
		
		' Inputs are numbered from 1. With zero inputs the list stays empty and SelectedIndex
		' stays -1, so the lookups below ask for channel 0.
		For i = 1 To frmMain.DefInstance.ME4R.NumberOfInputs
			cmbInput.Items.Add(CStr(i))
		Next 
		
		If cmbInput.Items.Count > 0 Then
			' Selecting the first input raises cmbInput_SelectedIndexChanged, which runs
			' SetRangeCmb and SetCouplingCmb before these lists are refilled. The calls after each
			' refill below make the real selection.
			cmbInput.SelectedIndex = 0
		End If
		
		While cmbCoupling.Items.Count > 0
			cmbCoupling.Items.RemoveAt(cmbCoupling.Items.Count - 1)
		End While
		
		' Couplings and ranges are read only for the first channel. Switching channels later
		' reselects within these same lists.
		couplings = frmMain.DefInstance.ME4R.Input.Couplings(cmbInput.SelectedIndex + 1)
		
		For i = LBound(couplings) To UBound(couplings)
			cmbCoupling.Items.Add(couplings(i))
		Next 
		
		SetCouplingCmb()
		
		While cmbRange.Items.Count > 0
			cmbRange.Items.RemoveAt(cmbRange.Items.Count - 1)
		End While
		
		ranges = frmMain.DefInstance.ME4R.Input.Ranges(cmbInput.SelectedIndex + 1)
		
		For i = LBound(ranges) To UBound(ranges)
			cmbRange.Items.Add(ranges(i))
		Next 
		
		SetRangeCmb()
		
	End Sub
	
	Private Sub SetCouplingCmb()
		
		Dim cnt As Object
		
		With frmMain.DefInstance.ME4R.Input
			For cnt = 0 To cmbCoupling.Items.Count - 1
				If VB6.GetItemString(cmbCoupling, cnt) = .Coupling(cmbInput.SelectedIndex + 1) Then
					cmbCoupling.SelectedIndex = cnt
					Exit For
					
				End If
				
			Next 
		End With
	End Sub
	
	Private Sub SetRangeCmb()
		
		Dim cnt As Object
		Dim rng As Double
		
		With frmMain.DefInstance.ME4R.Input
			For cnt = 0 To cmbRange.Items.Count - 1
				' A tolerance absorbs floating-point error. Item "10" against a range of 10.0004
				' differs by 0.0004 and is selected; against 10.002 it is not.
				rng = CDbl(VB6.GetItemString(cmbRange, cnt)) - .Range(cmbInput.SelectedIndex + 1)
				If System.Math.Abs(rng) < 0.001 Then
					cmbRange.SelectedIndex = cnt
					Exit For
				End If
			Next 
		End With
	End Sub
	
	Private Sub chkEnable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnable.CheckStateChanged
		With frmMain.DefInstance.ME4R.Input
			' Takes effect at once, not on OK, and Cancel does not undo it.
			.Enable(cmbInput.SelectedIndex + 1) = chkEnable.CheckState
		End With
	End Sub
	
	Private Sub cmbInput_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbInput.SelectedIndexChanged
		
		With frmMain.DefInstance.ME4R.Input
			' Setting CheckState can raise chkEnable_CheckStateChanged, which writes the value
			' just read back to the same channel.
			chkEnable.CheckState = .Enable(cmbInput.SelectedIndex + 1)
		End With
		SetRangeCmb()
		SetCouplingCmb()
	End Sub
	
	Private Sub cmbCoupling_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCoupling.SelectedIndexChanged
		' The index is -1 while the list is cleared or unmatched, and then nothing is written.
		If cmbCoupling.SelectedIndex < 0 Then Exit Sub
		With frmMain.DefInstance.ME4R.Input
			.Coupling(cmbInput.SelectedIndex + 1) = cmbCoupling.Text
		End With
	End Sub
	
	Private Sub cmbRange_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRange.SelectedIndexChanged
		If cmbRange.SelectedIndex < 0 Then Exit Sub
		With frmMain.DefInstance.ME4R.Input
			.Range(cmbInput.SelectedIndex + 1) = CDbl(cmbRange.Text)
		End With
	End Sub
	
	''' <summary>
	''' The channel settings are loaded first, then the measurement setup, then averaging.
	''' </summary>
	Private Sub frmParams_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		UpdateChannel()
		UpdateMeasSetup()
		UpdateAverage()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' A number that is no number applies nothing and keeps the dialog open.
		If Not IsNumeric(txtNumber.Text) Then
			MsgBox("Number: enter a number.")
			Exit Sub
		End If
		SetParameters()
		Me.Close()
	End Sub
	
	''' <summary>
	''' CInt rounds to even, so an average count of "7.5" stores 8 and "2.5" stores 2. Only the
	''' number is checked, because the other values come from the lists.
	''' </summary>
	Private Sub SetParameters()
		
		' let´s do everything...
		
		' From MeasSetup
		' Blocksize
		frmMain.DefInstance.ME4R.MeasSetup.BlockSize = CInt(CmbBlockSize.Text)
		
		' Span
		frmMain.DefInstance.ME4R.MeasSetup.Span = CDbl(cmbSpan.Text)
		
		' Window
		frmMain.DefInstance.ME4R.MeasSetup.Window = cmbWindow.Text
		
		' From Average
		
		' Type
		frmMain.DefInstance.ME4R.Average.Type = cmbType.Text
		
		' Number
		frmMain.DefInstance.ME4R.Average.Number = CInt(txtNumber.Text)
		
		Me.Close()
	End Sub
	
	Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
		' Coupling, range and enable changes were already applied and stay in effect.
		Me.Close()
	End Sub
End Class
