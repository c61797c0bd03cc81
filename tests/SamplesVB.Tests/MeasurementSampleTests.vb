Imports Measurement_Sample_VB

''' <summary>The measurement sample's frmMain and frmParams, on the stand-in engine.</summary>
Public Class MeasurementSampleTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each Fact, so every test shows the form in the
    ''' constructor and closes it in Dispose.
    ''' </summary>
    Private ReadOnly f As frmMain = frmMain.DefInstance

    ''' <summary>
    ''' StartOpensFrontEndAndFillsLists checks, with no other step, that the engine is ready and the
    ''' lists are filled, so showing the form is all the setup each test gets.
    ''' </summary>
    Public Sub New()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
    End Sub

    ''' <summary>
    ''' Val reads a leading number and gives 0 for empty or non-numeric text, so an empty frame box
    ''' reads as frame 0.
    ''' </summary>
    Private ReadOnly Property FrameNbr As Integer
        Get
            Return CInt(Val(f.frameTextBox.Text))
        End Get
    End Property

    ''' <summary>Clicks Set Parameters and runs inside on the dialog while it is open.</summary>
    Private Sub WithParams(ByVal inside As Action(Of frmParams))
        ' The click and the frmParams type test go to OnForm together, and the assertion needs
        ' OnForm to report success; the action gets the found object cast back to frmParams.
        Assert.True(OnForm(AddressOf f.cmdSetParams.PerformClick, Function(o) TypeOf o Is frmParams, Sub(o) inside(CType(o, frmParams))))
    End Sub

    Private Shared Sub PickNext(ByVal c As ComboBox)
        ' Mod wraps the last item round to the first, so the choice changes whenever the list has
        ' two or more items; with nothing selected (-1) it picks item 0.
        c.SelectedIndex = (c.SelectedIndex + 1) Mod c.Items.Count
    End Sub

    <Fact>
    Public Sub StartOpensFrontEndAndFillsLists()
        ' SystemReady 1 shows the engine was opened by Show alone; each list is then compared as
        ' joined text with the engine's own list.
        Assert.Equal(1, f.ME4R.SystemReady)
        Assert.Equal(Joined(f.ME4R.Source.Types(1)), Joined(f.cmbTypes.Items))
        Assert.Equal(Joined(f.ME4R.DataTypes), Joined(f.cmbReqDataType.Items))
        Assert.Equal(f.cmbReqDataType.Text, f.ME4R.DataType)
        Assert.NotEqual(0, f.cmbChi.Items.Count)
        ' Before any measurement, both start buttons, Stop Source and Set Parameters must all be
        ' usable.
        Assert.True(f.cmdStartADC.Enabled AndAlso f.cmdStartDAC.Enabled AndAlso f.cmdStopSource.Enabled AndAlso f.cmdSetParams.Enabled)
    End Sub

    <Fact>
    Public Sub MeasurementDrawsChosenDataOfChosenChannel()
        f.cmdStartDAC.PerformClick()
        f.cmdStartADC.PerformClick()
        ' A running measurement disables Start and Set Parameters; the end of the test checks that
        ' Stop enables them again.
        Assert.False(f.cmdStartADC.Enabled OrElse f.cmdSetParams.Enabled)
        ' Index 1 picks the second data kind and the second listed channel; cmbChi.Text is then
        ' that channel's number, which indexes yReal.
        f.cmbCrossData.SelectedIndex = 1
        f.cmbChi.SelectedIndex = 1
        Dim n = FrameNbr
        ' n is read after both choices, so waiting past n + 1 means at least one whole frame came
        ' after them; vData must then be that channel's yReal array itself, since Assert.Same
        ' compares references, not contents.
        Assert.True(WaitFor(Function() FrameNbr > n + 1))
        Assert.Same(f.ME4R.yReal(CInt(f.cmbChi.Text)), FieldOf(f, "vData"))
        Assert.Equal(f.ME4R.MeasFrameNbr, FrameNbr)
        Assert.NotEmpty(GreenRows(f.picGraph))
        ' The first pump lets any frame already on its way at Stop be handled before n is read; an
        ' unchanged number after the second pump shows frames have stopped.
        f.cmdStopADC.PerformClick()
        Pump(300)
        n = FrameNbr
        Pump(300)
        Assert.Equal(n, FrameNbr)
        Assert.True(f.cmdStartADC.Enabled AndAlso f.cmdSetParams.Enabled)
    End Sub

    ''' <summary>A source change comes as a frame without data: the state is shown and ReadDone
    ''' called, or the next change would not come.</summary>
    <Fact>
    Public Sub SourceStartStop_EmptyFrameShowsStateAndCallsReadDone()
        ' Only the source is started, with no measurement, so the frames that come carry no data
        ' and vData stays Nothing while the state label changes.
        f.cmdStartDAC.PerformClick()
        Dim sOn = f.lblState.Text
        Assert.Null(FieldOf(f, "vData"))
        ' Stop is a second change after Start, so its state reaching the label shows the first
        ' empty frame was finished.
        f.cmdStopSource.PerformClick()
        Assert.Equal(f.ME4R.Source.State(1), f.lblState.Text)
        Assert.NotEqual(sOn, f.lblState.Text)
        ' A frame without data shows no frame number, so the box stays empty.
        Assert.Equal("", f.frameTextBox.Text)
    End Sub

    <Fact>
    Public Sub WaveTypeComboSetsSourceType()
        ' The combo lists the engine's source types in order, so index 2 is the third of them,
        ' "Burst Random".
        f.cmbTypes.SelectedIndex = 2
        Assert.Equal(f.cmbTypes.Text, f.ME4R.Source.Type(1))
    End Sub

    <Fact>
    Public Sub ParamsShowEngineAndApplyInputAtOnce()
        ' The values are caught inside the dialog and asserted only after it has closed.
        Dim sBlock = "", sCoupling = ""
        WithParams(Sub(p)
                       sBlock = p.CmbBlockSize.Text
                       ' Index 2 is channel 3, which the engine starts disabled, AC coupled and on
                       ' the 10 V range; all three are changed and then Cancel is clicked, so the
                       ' asserts show input settings reach the engine at once and Cancel does not
                       ' undo them.
                       p.cmbInput.SelectedIndex = 2
                       p.chkEnable.CheckState = CheckState.Checked
                       p.cmbCoupling.SelectedIndex = 1
                       sCoupling = p.cmbCoupling.Text
                       p.cmbRange.SelectedIndex = 0
                       p.CmdCancel.PerformClick()
                   End Sub)
        Assert.Equal(CStr(f.ME4R.MeasSetup.BlockSize), sBlock)
        Assert.Equal(1, f.ME4R.Input.Enable(3))
        Assert.Equal(sCoupling, f.ME4R.Input.Coupling(3))
        ' Ranges gives values rounded to three places while Range holds the exact hardware value,
        ' so the two are compared to three decimal places; index 0 is 0.1.
        Assert.Equal(CDbl(f.ME4R.Input.Ranges(3)(0)), f.ME4R.Input.Range(3), 3)
        ' Enabling input 3 in the dialog must add channel 3 to the main form's channel list.
        Assert.Contains(3, f.cmbChi.Items.Cast(Of Integer))
    End Sub

    <Fact>
    Public Sub OkWritesSetupAndAverage_CancelOrANumberThatIsNoneLeavesThem()
        Dim sBefore = "", sMessage = "", bOpen = False
        ' change moves each setup and averaging combo to its next item and sets the number to 7,
        ' so every field differs from what the engine holds.
        Dim change = Sub(p As frmParams)
                         PickNext(p.CmbBlockSize)
                         PickNext(p.cmbSpan)
                         PickNext(p.cmbWindow)
                         PickNext(p.cmbType)
                         p.txtNumber.Text = "7"
                     End Sub
        Dim setup = Function() String.Join(",", f.ME4R.MeasSetup.BlockSize, f.ME4R.MeasSetup.Span, f.ME4R.MeasSetup.Window, f.ME4R.Average.Type, f.ME4R.Average.Number)
        sBefore = setup()
        WithParams(Sub(p)
                       change(p)
                       ' With "x" as the number, OK must show the message and keep the dialog
                       ' open, so Cancel is still needed to close it, and none of the changed
                       ' values may reach the engine.
                       p.txtNumber.Text = "x"
                       sMessage = MessageOf(AddressOf p.cmdOK.PerformClick)
                       bOpen = p.Visible
                       p.CmdCancel.PerformClick()
                   End Sub)
        Assert.Equal(sBefore, setup())
        Assert.Equal("Number: enter a number.", sMessage)
        Assert.True(bOpen)
        Dim sChosen = ""
        WithParams(Sub(p)
                       change(p)
                       ' The texts are joined in the same order as setup() joins the engine's
                       ' values, so after OK the two strings must match exactly.
                       sChosen = String.Join(",", p.CmbBlockSize.Text, p.cmbSpan.Text, p.cmbWindow.Text, p.cmbType.Text, p.txtNumber.Text)
                       p.cmdOK.PerformClick()
                   End Sub)
        Assert.Equal(sChosen, setup())
        ' This proves change really altered something, so the equality above cannot pass with
        ' nothing written.
        Assert.NotEqual(sBefore, sChosen)
    End Sub

    <Fact>
    Public Sub OnlyEnabledInputsAreListed()
        ' Inputs are set straight on the engine before Start; the loop covers every input, so only
        ' 1 and 4 stay enabled.
        For i = 1 To f.ME4R.NumberOfInputs
            f.ME4R.Input.Enable(i) = If(i = 1 OrElse i = 4, 1, 0)
        Next
        ' The channel list is read after Start and must hold just the enabled channels, in order.
        f.cmdStartADC.PerformClick()
        Assert.Equal("1,4", Joined(f.cmbChi.Items))
    End Sub

    <Fact>
    Public Sub RangeIsMatchedWithin0001()
        ' 0.316 lies within 0.001 of the square root of 0.1 (about 0.31623), so the engine takes
        ' it but stores the exact root; the stored value therefore differs from 0.316, while the
        ' dialog shows it rounded back to "0.316".
        f.ME4R.Input.Range(1) = 0.316
        Assert.NotEqual(0.316, f.ME4R.Input.Range(1))
        Dim sRange = ""
        WithParams(Sub(p) sRange = p.cmbRange.Text)
        Assert.Equal("0.316", sRange)
    End Sub

    <Fact>
    Public Sub HelpShowsMessage()
        Assert.StartsWith("This application demonstrates how to set up measurments", MessageOf(AddressOf f.CmdHelp.PerformClick))
    End Sub

    <Fact>
    Public Sub EngineErrorShowsCodeAndText()
        ' 99 is within 0.001 of no hardware range, so the Range setter makes the engine raise its
        ' error.
        AssertShowsError(f.ME4R, Sub() f.ME4R.Input.Range(1) = 99)
    End Sub

    <Fact>
    Public Sub MeasEndedEnablesStartAndParams()
        ' Linear averaging with Number 3 makes the engine end the measurement after three frames
        ' with no Stop click; Start coming back enabled marks that end, with frame 3 the last one
        ' shown.
        f.ME4R.Average.Type = "Linear"
        f.ME4R.Average.Number = 3
        f.cmdStartADC.PerformClick()
        Assert.True(WaitFor(Function() f.cmdStartADC.Enabled))
        Assert.Equal(3, FrameNbr)
        Assert.True(f.cmdSetParams.Enabled)
        Assert.False(f.cmdStopADC.Enabled)
    End Sub
End Class
