Option Strict Off
Option Explicit On

Imports ME4RLib
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As frmMain
	Private Shared m_InitializingDefInstance As Boolean
	
	Dim WithEvents ME4R As MeasEngine
	
	Dim vData As Object
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			' An instance built by the DefInstance getter becomes the default instance.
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
	
	Public Shared Property DefInstance() As frmMain
		Get
			' A disposed default form is replaced with a new one.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMain()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmMain)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub EnableButton(ByRef en As Boolean)
		fSetting.Enabled = en
		fCmd.Enabled = en
		cmbTypes.Enabled = en
		Amplitude.Enabled = en
		SinFreq.Enabled = en
		BurstDutyCycle.Enabled = en
		ControlCoupling.Enabled = en
		btnGet.Enabled = en
		btnSet.Enabled = en
		cmdStartDAC.Enabled = en
		cmdStopDAC.Enabled = en
		cmdStartADC.Enabled = en
		cmdStopADC.Enabled = en
	End Sub
	
	Private Sub GetParams()
		'get the current source parameters from the front end
		UpdateTypes()
		
		With ME4R.Source
			cmbTypes.Text = .Type(1)
			Amplitude.Text = CStr(.Amplitude(1))
			SinFreq.Text = CStr(.SineFreq(1))
			BurstDutyCycle.Text = CStr(.BurstDutyCycle(1))
			ControlCoupling.Text = CStr(.ControlCoupling(1))
		End With
	End Sub
	Private Sub SetParams()
		'Set source parameters into Dordarel control software
		' Empty or non-numeric text sends nothing.
		If Not (IsNumeric(Amplitude.Text) And IsNumeric(SinFreq.Text) And IsNumeric(BurstDutyCycle.Text) And IsNumeric(ControlCoupling.Text)) Then
			MsgBox("Amplitude, Sin Freq, BurstDutyCycle and ControlCoupling must be numbers.")
			Exit Sub
		End If
		With ME4R.Source
			.Type(1) = cmbTypes.Text
			.Amplitude(1) = CDbl(Amplitude.Text)
			.SineFreq(1) = CDbl(SinFreq.Text)
			.BurstDutyCycle(1) = CDbl(BurstDutyCycle.Text)
			.ControlCoupling(1) = CInt(ControlCoupling.Text)
		End With
	End Sub
	Private Sub btnGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGet.Click
		GetParams()
	End Sub
	Private Sub btnSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSet.Click
		SetParams()
	End Sub
	
	Private Sub cmbTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTypes.SelectedIndexChanged
		' Picking a type sends it at once, without Set Parameters.
		ME4R.Source.Type(1) = cmbTypes.Text
	End Sub
	
	Private Sub UpdateTypes()
		Dim i As Object
		Dim v As Object
		cmbTypes.Items.Clear()
		v = ME4R.Source.Types(1)
		' The bounds come from the returned array, so any lower bound is handled.
		For i = LBound(v) To UBound(v)
			cmbTypes.Items.Add(v(i))
		Next 
	End Sub
	
	Private Sub cmdStartADC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartADC.Click
		' Channel 1 input is enabled before Start so that its data arrives.
		ME4R.Input.Enable(1) = 1
		ME4R.Start()
	End Sub
	
	Private Sub cmdStartDAC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartDAC.Click
		ME4R.Source.Start()
	End Sub
	
	Private Sub cmdStopADC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStopADC.Click
		ME4R.Stop()
	End Sub
	
	Private Sub cmdStopDAC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStopDAC.Click
		ME4R.Source.Stop()
	End Sub
	
	Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdHelp.Click
		MsgBox("This application demonstrates how to control the Dordarel front end source. " & vbNewLine & _
		       vbNewLine & _
		       "Start and Stop Source send commands to turn on and off the source output.  " & vbNewLine & _
		       "Start and Stop Measurement begins live update of the source waveform.    " & vbNewLine & _
		       "Signal Type defines the source waveform type. " & vbNewLine & _
		       "Aplitude defines the waveform amplitude.  " & vbNewLine & _
		       "Sine Frequncy defines the frequency when the Signal Type is set to Sine.  " & vbNewLine & _
		       "Get parameters returns the current source parameters from the front end.  " & vbNewLine & _
		       "Set Parameters sends the displayed parameters to the front end.  ", , "About Measurement Sample VB")
		ME4R.ReadDone()
	End Sub
	
	
	Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'Create an instance of Measurement Library Class
		ME4R = New MeasEngine
		' Controls stay disabled until the front end has been opened.
		Me.EnableButton(False)
		OpenHardware()
		
	End Sub
	
	Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		'Close the Active X Control
		ME4R.Close()

	End Sub
	
	
	Private Sub ME4R_DataAvailable() Handles ME4R.DataAvailable
		Dim fMax As Single
		Dim fMin As Single
		Dim sEU As String
		
		'check the measured data until Dordarel completes data acquisition
		vData = ME4R.yData(1)
		' When no data is returned, drawing is skipped, but the status label is still refreshed
		' and ReadDone is still called.
		If Not IsNothing(vData) Then
			'Measured unit is designated by the front end.
			sEU = ME4R.Input.EU(1)
			
			'To display a waveform, specify minimum and maximum values
			'in this example, display within +- 1 unit (full of input range). 
			GetMaxMin(UBound(vData), fMax, fMin)
			'use the input range with "+/- 1" scale
			
			' Be careful to reverse the signal.  Observed that signal amplitude
			' can be greater than that specified in the configuration; in other
			' words, the signal could be clipped off outside the scope range.  
			fMax = CSng(ME4R.Input.Range(1) / ME4R.Input.EUScale(1))
			' The scale is symmetric about zero. With Range 10 and EUScale 5, the trace spans -2
			' to +2.
			fMin = -fMax
			
			'displays the time data within specified min and max with measured unit 
			DispSignal(UBound(vData), fMax, fMin)
		End If
		lblState.Text = ME4R.Source.State(1)
		ME4R.ReadDone()
		
	End Sub
	
	Public Sub OpenHardware()
		ME4R.Address = ""
		
		' Create a link and initialize the front end hardware
		ME4R.Open()
		
		Me.EnableButton(True)
		
		' You have to make sure the system is ready before getting  
		' parameters from fornt end and continue
		Do While ME4R.SystemReady = 0
			' DoEvents keeps the form responsive while polling. The loop only ends once
			' SystemReady becomes nonzero.
			System.Windows.Forms.Application.DoEvents()
		Loop 
		
		' get the current configuration from the hardware
		GetParams()
	End Sub
	
	''' <summary>
	''' Reads vData from index 1 through nSize - 1, where nSize is the caller's UBound.
	''' </summary>
	Private Sub GetMaxMin(ByVal nSize As Integer, ByRef fMax As Single, ByRef fMin As Single)
		Dim i As Integer
		fMax = vData(1)
		fMin = vData(1)
		For i = 2 To nSize - 1
			If vData(i) > fMax Then
				fMax = vData(i)
			End If
			If vData(i) < fMin Then
				fMin = vData(i)
			End If
		Next 
		
	End Sub
	
	Public Sub DispSignal(ByVal nSize As Integer, ByVal fMax As Single, ByVal fMin As Single)
		Dim Pen1 As Pen
		Dim fRange As Single
		Dim fHeight As Single
		Dim fWidth As Single
		Dim fScale As Single
		Dim i As Integer
		Dim x1, y1, x2, y2 As Single
		Dim g As Graphics ' One drawing surface for the whole trace, released with the pen
		
		'initialize a pen object
		Pen1 = New Pen(System.Drawing.Color.Green, 1)
		
		fRange = fMax - fMin
		' A range within 0.0001 of zero is raised to 0.0001 so fScale stays finite; with fMax =
		' fMin the trace is drawn at the bottom edge.
		If fRange < 0.0001 Then
			If fRange > -0.0001 Then
				fRange = 0.0001
			End If
		End If
		With Me.picGraph
			fHeight = .Height
			fWidth = .Width
			fScale = (fHeight) / fRange
			
			' Drawings made through CreateGraphics are not kept, so a repaint of the box erases
			' the trace until the next data event.
			g = .CreateGraphics
			g.Clear(.BackColor)
			Using gForm As Graphics = Me.CreateGraphics
				gForm.DrawLine(Pen1, x1, y1, x2, y2)
			End Using
			
			x1 = 0
			' fMin maps to the bottom edge and fMax to the top. With height 233 and a range of ±1,
			' fScale is 116.5, so a sample of 0 lands at y = 116.5.
			y1 = fHeight - (vData(1) - fMin) * fScale
			For i = 2 To nSize - 1
				' Samples spread across the width in proportion to the index. With width 361 and
				' nSize 100, index 50 lands at x = 180.5.
				x2 = i * fWidth / nSize
				y2 = fHeight - (vData(i) - fMin) * fScale
				'draw the line on the Picture Box
				g.DrawLine(Pen1, x1, y1, x2, y2)
				x1 = x2
				y1 = y2
			Next 
			g.Dispose()
		End With
		Pen1.Dispose()
	End Sub
	
	Private Sub ME4R_Error(ByVal nErrorID As Integer, ByVal sErrorStr As String) Handles ME4R.Error
		MsgBox("Error Code: " & CStr(nErrorID) & ",    " & sErrorStr)
	End Sub
End Class
