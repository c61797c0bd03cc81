Option Strict Off
Option Explicit On

Imports ME4RLib

Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Public WithEvents ME4R As MeasEngine

    ''' <summary>
    ''' Holds the latest frame. GetMaxMin and DispSignal read it rather than taking it as a
    ''' parameter.
    ''' </summary>
    Dim vData As Object

	Public Sub New()
		MyBase.New()
		' A form registers itself as the default instance only when none exists. That happens when
		' DefInstance is creating it, or when it is the startup form. A failed entry-point lookup
		' is ignored, so the form is then simply not registered.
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
		InitializeComponent()
	End Sub

    Private Sub cmbTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTypes.SelectedIndexChanged
        ME4R.Source.Type(1) = Me.cmbTypes.Text
    End Sub
	Private Sub GetParams()
		' Only a SystemReady of exactly 1 fills the channel and data-type lists and enables Set
		' Parameters.
		If ME4R.SystemReady <> 1 Then Exit Sub
		
		Call UpdateChannel()
		Call UpdateParameter()
		
		cmdSetParams.Enabled = True
	End Sub
	
    Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdHelp.Click
        MsgBox("This application demonstrates how to set up measurments on the Dordarel front end. " & vbCrLf & vbCrLf & "Start and Stop Source send commands to turn on and off the source output.  " & vbCrLf & "Start and Stop Measurement begins live update of the source waveform.    " & vbCrLf & "Set Parameters opens a dialog to set up the front end  " & vbCrLf & "Source Wave Type defines the source waveform type. " & vbCrLf & "Measurement type defines what signal is displayed.  " & vbCrLf & "Measurement channel defines which input signal is displayed on the graph.   " & vbCrLf & "Display mode defines the format in which the data is displayed.  ", MsgBoxStyle.OkOnly, "About Measurement Sample VB")

        ME4R.ReadDone()

    End Sub
	
    Private Sub cmdSetParams_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetParams.Click
        If ME4R.SystemReady <> 1 Then Exit Sub
        frmParams.DefInstance.ShowDialog()
        UpdateChannel()

    End Sub

    Private Sub cmdStartDAC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartDAC.Click
        ME4R.Source.Start()
    End Sub

    Private Sub cmdStopSource_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStopSource.Click
        ME4R.Source.Stop()
    End Sub
	
	Private Sub UpdateTypes()
		Dim i As Object
		Dim Types As Object
		
		'First clear the Combo box
		Do While Me.cmbTypes.Items.Count > 0
			Me.cmbTypes.Items.RemoveAt(Me.cmbTypes.Items.Count - 1)
		Loop 
		
		' Now add the source wave types that are available
		Types = ME4R.Source.Types(1)
		' Bounds come from the returned array itself rather than assuming it starts at 0.
		For i = LBound(Types) To UBound(Types)
			Me.cmbTypes.Items.Add(Types(i))
		Next 
		
		If Me.cmbTypes.Items.Count > 1 Then
			' With one type nothing is selected, so Source.Type is not set here.
			Me.cmbTypes.SelectedIndex = 1
		End If
	End Sub

    Private Sub OpenHardware()
        ME4R.Address = ""
        ME4R.Open()

        ' Pumps messages so the form stays responsive. Load does not return until SystemReady
        ' becomes nonzero.
        While ME4R.SystemReady = 0
            ' Wait for hardware to power up
            System.Windows.Forms.Application.DoEvents()
        End While

        ' Do a simple set up
        cmdStartADC.Enabled = True
        cmdStopADC.Enabled = True
        cmdStartDAC.Enabled = True
        cmdStopSource.Enabled = True

        UpdateTypes()
        GetParams()

    End Sub
	
    Private Sub cmdStartADC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartADC.Click
        ' The list is refreshed before starting so only currently enabled inputs can be chosen.
        ' Set Parameters stays disabled until Stop or MeasEnded.
        UpdateChannel()
        ME4R.Start()

        cmdStartADC.Enabled = False
        cmdStopADC.Enabled = True
        cmdSetParams.Enabled = False
    End Sub
	
    Private Sub cmdStopADC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStopADC.Click
        ME4R.Stop()

        cmdStartADC.Enabled = True
        cmdStopADC.Enabled = False
        cmdSetParams.Enabled = True

    End Sub
	
    Private Sub CloseHardware()
        ME4R.Close()
    End Sub
	
	' Most of the action starts here
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Assigning the WithEvents field hooks the DataAvailable, Error and MeasEnded handlers. It
        ' must happen before OpenHardware.
        ME4R = New MeasEngine()

        cmdStartADC.Enabled = False
        cmdStopADC.Enabled = False
        cmdStartDAC.Enabled = False
        cmdStopSource.Enabled = False

        cmdSetParams.Enabled = False

        OpenHardware()
    End Sub
	
    Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        CloseHardware()
        ' Clearing a WithEvents field also unhooks its event handlers.
        ME4R = Nothing

    End Sub

    Private Sub ME4R_DataAvailable() Handles ME4R.DataAvailable
        Select Case (cmbCrossData.SelectedIndex())
            Case 0
                ' cmbChi items are input numbers, so the text converts back to the channel index.
                vData = ME4R.yData(CInt(cmbChi.Text))
            Case 1
                vData = ME4R.yReal(CInt(cmbChi.Text))
            Case 2
                vData = ME4R.yImag(CInt(cmbChi.Text))
            Case 3
                vData = ME4R.xData(CInt(cmbChi.Text))
        End Select

        ' Check to see if the data is empty, this can occur if this event
        ' is called to update the source parameters
        Dim fMax, fMin As Single
        If IsNothing(vData) Then
            ' Tell the system that we are done
            Call ME4R.ReadDone()

            lblState.Text = ME4R.Source.State(1)
            ' We have some data get the display the graph
        Else
            ' UBound is passed as the last index, and element 0 is never read.
            Call GetMaxMin(UBound(vData), fMax, fMin)
            Call DispSignal(UBound(vData), fMax, fMin)

            ' Update State
            lblState.Text = ME4R.Source.State(1)
            frameTextBox.Text = CStr(ME4R.MeasFrameNbr)
            ' Tell the system that we are done
            ME4R.ReadDone()
        End If

    End Sub
	
    Private Sub GetMaxMin(ByVal nSize As Integer, ByRef fMax As Single, ByRef fMin As Single)

        ' Start our values using element 1

        fMax = vData(1)
        fMin = vData(1)

        ' Look for Max and Min in Object data
        For i As Integer = 1 To nSize
            If vData(i) > fMax Then fMax = vData(i)
            If vData(i) < fMin Then fMin = vData(i)
        Next i

    End Sub

    Public Sub DispSignal(ByVal nSize As Integer, ByVal fMax As Single, ByVal fMin As Single)

        Dim pen1 As New Pen(Color.Green, 1)
        Dim g As Graphics ' One drawing surface for the whole trace, released with the pen
        Dim f, fy As Single ' Range and vertical scale
        Dim fh, fH2, fY2, fx2 As Single ' Height and width of graph
        Dim fNew, fOld As Single ' New and Old y data
        Dim i As Integer

        f = fMax - fMin  ' Determine the range

        'Prevent Divide By zero'''''''
        If (f < 0.0001) And (f > -0.0001) Then
            ' A flat frame (fMax = fMin) gets a tiny nonzero range. Every point then plots at the
            ' bottom edge instead of dividing by zero.
            f = 0.0001
        End If
        ''''''''''''''''''''''''''''''''''''
        With picGraph
            fh = .Height ' height of pict. box
            fH2 = .Width  ' width of pict. box
            ' Worked example: height 161, fMin -1, fMax 1 gives f = 2 and fy = 80.5. Then 1 maps
            ' to y = 0 (top) and -1 maps to y = 161 (bottom).
            fy = fh / f

            ' Erase the previous graph by clearing it with the back color
            g = .CreateGraphics
            g.Clear(.BackColor)

            ' The first segment starts at x = 0 with element 1's height.
            fOld = 0
            'first value
            fY2 = fh - ((vData(1) - fMin) * fy)
            ' Calculate new value points
            For i = 2 To nSize
                ' Divide the width of the box into nSize segments 
                ' Give each point a location on the X axis
                fx2 = (i * fH2) / nSize

                ' calculate a fixed Y point based on 0 being at the bottom of the 
                ' graph. fMin being the smallest value.
                'Subtract the new Y point from the Height to get an absoulte location

                fNew = fh - ((vData(i) - fMin) * fy)


                ' Draw a line between the new and old point
                g.DrawLine(pen1, fOld, fY2, fx2, fNew)

                ' Assign the new point as the old point for the next draw
                fOld = fx2
                fY2 = fNew
            Next i
            g.Dispose()
        End With
        pen1.Dispose()
    End Sub
	
	Private Sub UpdateParameter()
        Dim i As Object
		Dim TDataTypes As Object
        cmbReqDataType.Items.Clear()
		TDataTypes = ME4R.DataTypes
		For i = LBound(TDataTypes) To UBound(TDataTypes)
			Me.cmbReqDataType.Items.Add(TDataTypes(i))
		Next 
		' Throws if DataTypes returns no entries, because index 0 does not exist in an empty list.
		Me.cmbReqDataType.SelectedIndex = 0
        Me.cmbCrossData.SelectedIndex = 0
	End Sub
	
	Private Sub UpdateChannel()
		Dim i As Object
        Me.cmbChi.Items.Clear()
		For i = 1 To ME4R.NumberOfInputs
            If ME4R.Input.Enable(i) = 1 Then
                Me.cmbChi.Items.Add(i)
            End If
		Next 
        ' Throws if no input is enabled, because index 0 does not exist in an empty list.
        Me.cmbChi.SelectedIndex = 0
	End Sub
	
    Private Sub cmbReqDataType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbReqDataType.SelectedIndexChanged
        ME4R.DataType = Me.cmbReqDataType.Text
        If Me.cmbChi.SelectedIndex < 0 Then Exit Sub
    End Sub

    Private Sub cmbChi_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbChi.SelectedIndexChanged
        If Me.cmbChi.SelectedIndex < 0 Then Exit Sub
    End Sub
	
	Private Sub ME4R_Error(ByVal nErrorID As Integer, ByVal sErrorStr As String) Handles ME4R.Error
        MsgBox("Error Code: " & CStr(nErrorID) & ",    " & sErrorStr)
	End Sub
	
    Private Sub ME4R_MeasEnded() Handles ME4R.MeasEnded
        cmdStartADC.Enabled = True
        cmdStopADC.Enabled = False
        cmdSetParams.Enabled = True
    End Sub

#Region "Upgrade Support "
	''' <summary>
	''' Default instance used by frmParams-style DefInstance access. It is created on first use and
	''' created again once the old form is disposed.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmMain
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmMain
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' This flag tells the constructor to register the new form as the default
				' instance.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMain
				m_InitializingDefInstance = False
			End If
            DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal value As frmMain)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
End Class
