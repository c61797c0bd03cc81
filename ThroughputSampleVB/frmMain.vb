' A Windows Forms window drives a MeasEngine from ME4RLib that records input channel 1 to disk and
' plots each incoming block. On load it creates the engine, opens it, waits until it reports
' ready, reads the throughput settings into the controls, ticks the enable box and writes the
' settings back. Buttons start and stop the input and the waveform source and get or set the
' parameters, while engine events deliver data, errors and the end of a recording. The shared
' vData field carries the latest block from the DataAvailable handler to GetMaxMin and DispSignal,
' so those two read it only after it has been filled.
Imports ME4RLib

Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmMain
	''' <summary>
	''' Set only while DefInstance is building a form, so the constructor knows to register that
	''' form as the default.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
    Private WithEvents ME4R As MeasEngine
    Dim vData As Object

	<System.STAThread()> Public Shared Sub Main()
		System.Windows.Forms.Application.Run(My.Forms.frmMain)
	End Sub

	''' <summary>
	''' A new form becomes the default instance when DefInstance is creating it, or when this class
	''' declares the entry point; a failure in the reflection check is swallowed.
	''' </summary>
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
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
			' A disposed default form is replaced by a fresh one rather than returned.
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
		EnLWR.Enabled = en
		RecTime.Enabled = en
		FileFolder.Enabled = en
		btnGet.Enabled = en
		btnSet.Enabled = en
		cmdStartDAC.Enabled = en
		cmdStopDAC.Enabled = en
        cmdStartADC.Enabled = en
		cmdStopADC.Enabled = en
	End Sub
	
	Private Sub GetParams()
		
		' The format list is refilled first so the combo box holds the valid formats before its
		' text is set.
		UpdateTypes()
        cmbTypes.Text = ME4R.Thruput.FileFormat
        RecTime.Text = ME4R.Thruput.RecordTime
        FileFolder.Text = ME4R.Thruput.FileFolder
        ' The engine's Enable value is cast to CheckState, so 0 unchecks the box and 1 checks it.
        EnLWR.CheckState = CType(ME4R.Thruput.Enable, System.Windows.Forms.CheckState)
		
	End Sub
	
	Private Sub SetParams()
		
        ME4R.Thruput.FileFormat = cmbTypes.Text
        ME4R.Thruput.Enable = EnLWR.CheckState
        ' Non-numeric text in RecTime makes CInt throw, so the folder below is not written.
        ME4R.Thruput.RecordTime = CInt(RecTime.Text)
        ME4R.Thruput.FileFolder = FileFolder.Text
		
	End Sub
	
	Public Sub CloseSystem()
		
		ME4R.Close()
		EnableButton(False)
		
	End Sub
	
	Private Sub btnGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGet.Click
		
		GetParams()
		
	End Sub
	
	Private Sub btnSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSet.Click
		
		SetParams()
		
	End Sub
	
	Private Sub cmbTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTypes.SelectedIndexChanged
		
        ' Picking a format sends it to the engine at once, without waiting for Set Parameters.
        ME4R.Thruput.FileFormat = cmbTypes.Text
		
	End Sub
	
	Public Sub OpenSystem()
		
		ME4R.Open()
		EnableButton(True)
		
        ' Polls until SystemReady turns nonzero, pumping messages so the window keeps responding
        ' while it waits.
        Do While ME4R.SystemReady = 0
            System.Windows.Forms.Application.DoEvents()
        Loop
		
		GetParams()
        ' Setting the box also raises EnLWR_CheckStateChanged, which writes Enable before
        ' SetParams writes it again.
        EnLWR.CheckState = Windows.Forms.CheckState.Checked
        SetParams()

	End Sub
	
	Private Sub UpdateTypes()
        Dim i As Object
        cmbTypes.Items.Clear()
        Dim vTypes As Object = ME4R.Thruput.FileFormats
        ' LBound and UBound follow the array's own bounds, whatever base the engine uses.
        For i = LBound(vTypes) To UBound(vTypes)
            cmbTypes.Items.Add(vTypes(i))
        Next i
		
	End Sub
	
	Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdHelp.Click
		
        MsgBox("This sample application demonstrates the implementation of throughputting data to disk.  The waveform source can be turned on to generate a sine wave.  To save data from input channel 1, check Enable Throughput, modify the settings, click Set Parameters, then click Start. " & vbCrLf & vbCrLf & "Enable Throughput must be checked to throughput data to disk.  " & vbCrLf & "File Format defines the format of the data file.   " & vbCrLf & "Record Time (sec) defines the length of the recording.  " & vbCrLf & "File Folder defines the location of the throughput data file. The exact path to an existing folder must be typed.   Example  " & vbCrLf & "    C:\Data\  " & vbCrLf & "Get Parameters returns the current parameters from the hardware.   " & vbCrLf & "Set Parameters sends the displayed values to the hardware.   " & vbCrLf & "Start/Stop controls the measurement of the input channel 1.  " & vbCrLf & "Start Source /Stop Source controls the waveform source.  ", MsgBoxStyle.OkOnly, "About Throughput Sample VB")
        ME4R.ReadDone()
		
	End Sub
	
	Private Sub cmdStartADC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartADC.Click
		
		' Channel 1 is switched on before acquisition starts.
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
	
	Private Sub EnLWR_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnLWR.CheckStateChanged
		
        ME4R.Thruput.Enable = EnLWR.CheckState
		
	End Sub
	
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ME4R = New MeasEngineClass
        ' The controls stay disabled until OpenSystem enables them.
        EnableButton(False)
        OpenSystem()

    End Sub
	
	Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
		CloseSystem()
		
	End Sub
	
	Private Sub ME4R_DataAvailable() Handles ME4R.DataAvailable

        vData = ME4R.yData(1)
        If Not IsNothing(vData) Then
            Dim fMaxV As Single
            Dim fMinV As Single

            GetMaxMin(UBound(vData), fMaxV, fMinV)
            ' The plot limits come from the channel range divided by its EU scale and are made
            ' symmetric; for example, a range of 10 with a scale of 1 gives plus and minus 10.
            fMaxV = CSng(ME4R.Input.Range(1) / ME4R.Input.EUScale(1))
            fMinV = -fMaxV
            Dim sEU As String
            sEU = ME4R.Input.EU(1)
            DispSignal(UBound(vData), fMaxV, fMinV)
        End If
        ' The block is released whether or not data arrived.
        ME4R.ReadDone()

	End Sub
	
	Private Sub GetMaxMin(ByVal nSize As Integer, ByRef fMax As Single, ByRef fMin As Single)
		
        Dim i As Integer

        ' Index 1 seeds both extremes, then the loop compares indices 2 through nSize-1.
        fMax = vData(1)
        fMin = vData(1)
        For i = 2 To nSize - 1
            If vData(i) > fMax Then
                fMax = vData(i)
            End If
            If vData(i) < fMin Then
                fMin = vData(i)
            End If
        Next i
		
	End Sub
	
	Public Sub DispSignal(ByVal nSize As Integer, ByVal fMax As Single, ByVal fMin As Single)
		
		'internal variables
        Dim i As Integer
        Dim yScale As Single
        Dim fHeight, fWidth As Single
        Dim fYScaleFactor As Single
        Dim xs1, ys1 As Single
        Dim xs2, ys2 As Single
        Dim p As New Pen(System.Drawing.Color.Green, 1)
        Dim g As Graphics ' One drawing surface for the whole trace, released with the pen

        yScale = fMax - fMin
        ' A span narrower than 0.0001 either way is raised to 0.0001, so the division below never
        ' divides by zero; for example, equal limits give a span of 0.0001.
        If yScale < 0.0001 Then
            If yScale > -0.0001 Then
                yScale = 0.0001
            End If
        End If

        With picGraph
            fHeight = .Height
            fWidth = .Width
            fYScaleFactor = fHeight / yScale

            ' The trace is drawn straight onto the control, so it is not kept and is lost when the
            ' control repaints.
            g = .CreateGraphics()
            g.Clear(.BackColor)

            xs1 = 0
            ' Y is flipped so that fMin lands at the bottom; with a height of 200 and limits of
            ' plus and minus 10, the factor is 10 and a value of 0 plots at 100.
            ys1 = fHeight - (vData(1) - fMin) * fYScaleFactor

            For i = 2 To nSize - 1
                ' X grows in proportion to the sample index; with 1000 samples on a width of 500,
                ' sample 500 lands at 250.
                xs2 = (i * fWidth) / nSize
                ys2 = fHeight - (vData(i) - fMin) * fYScaleFactor
                g.DrawLine(p, xs1, ys1, xs2, ys2)

                xs1 = xs2
                ys1 = ys2
            Next i
            g.Dispose()
        End With
        p.Dispose()

	End Sub
	
	Private Sub ME4R_Error(ByVal nErrorID As Integer, ByVal sErrorStr As String) Handles ME4R.Error
		
		
        MsgBox("Error Code: " & CStr(nErrorID) & ",    " & sErrorStr)
		
	End Sub
	
	Private Sub ME4R_RecordDone(ByVal nFlag As Integer) Handles ME4R.RecordDone
		
		
		' Acquisition stops as soon as the engine reports that the recording is complete, before
		' the user is told.
		ME4R.Stop()
		MsgBox("Recording has finished.")
		
	End Sub
End Class
