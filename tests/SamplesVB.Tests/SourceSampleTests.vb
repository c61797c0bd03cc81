Imports Source_Sample_VB

''' <summary>The source sample's frmMain, on the stand-in engine.</summary>
Public Class SourceSampleTests
    Implements IDisposable

    Private ReadOnly f As frmMain = frmMain.DefInstance
    ''' <summary>
    ''' The engine the form opened is fetched after Show, so the tests can set and read it directly.
    ''' </summary>
    Private ReadOnly e As ME4RLib.MeasEngine

    Public Sub New()
        f.Show()
        e = EngineOf(f)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
    End Sub

    <Fact>
    Public Sub StartGetsSourceParameters()
        Assert.Equal(1, e.SystemReady)
        Assert.Equal(Joined(e.Source.Types(1)), Joined(f.cmbTypes.Items))
        Assert.Equal(e.Source.Type(1), f.cmbTypes.Text)
        ' Each box must hold the engine value as CStr prints it; an amplitude of 1 and a frequency
        ' of 25 show as "1" and "25".
        Assert.Equal(CStr(e.Source.Amplitude(1)), f.Amplitude.Text)
        Assert.Equal(CStr(e.Source.SineFreq(1)), f.SinFreq.Text)
        Assert.Equal(CStr(e.Source.BurstDutyCycle(1)), f.BurstDutyCycle.Text)
        Assert.Equal(CStr(e.Source.ControlCoupling(1)), f.ControlCoupling.Text)
        Assert.True(f.btnSet.Enabled AndAlso f.cmdStartADC.Enabled)
    End Sub

    <Fact>
    Public Sub SetThenGetParameters_TextThatIsNoNumberSendsNothing()
        ' Every new value lies in the engine's accepted ranges (amplitude 0 to 10, frequency above
        ' 0 up to 20000, duty 0 to 100, coupling 0 or 1), so all of them are taken.
        f.cmbTypes.SelectedIndex = 2
        f.Amplitude.Text = "2.5"
        f.SinFreq.Text = "60"
        f.BurstDutyCycle.Text = "30"
        f.ControlCoupling.Text = "1"
        f.btnSet.PerformClick()
        Assert.Equal({f.cmbTypes.Text, "2.5", "60", "30", "1"}, {e.Source.Type(1), CStr(e.Source.Amplitude(1)), CStr(e.Source.SineFreq(1)), CStr(e.Source.BurstDutyCycle(1)), CStr(e.Source.ControlCoupling(1))})
        ' The amplitude text is valid but the frequency box is empty, and the click must then send
        ' nothing, so the amplitude stays 2.5.
        f.Amplitude.Text = "3"
        f.SinFreq.Text = ""
        Assert.NotNull(MessageOf(AddressOf f.btnSet.PerformClick))
        Assert.Equal("2.5", CStr(e.Source.Amplitude(1)))
        ' Get overwrites the boxes with the engine's values, so the abandoned "3" and the empty
        ' frequency come back as 2.5 and 60.
        f.btnGet.PerformClick()
        Assert.Equal("2.5", f.Amplitude.Text)
        Assert.Equal("60", f.SinFreq.Text)
    End Sub

    <Fact>
    Public Sub SourceStartStopShowsState()
        f.cmdStartDAC.PerformClick()
        Dim sOn = f.lblState.Text
        Assert.Equal(e.Source.State(1), sOn)
        f.cmdStopDAC.PerformClick()
        Assert.Equal(e.Source.State(1), f.lblState.Text)
        Assert.NotEqual(sOn, f.lblState.Text)
    End Sub

    ''' <summary>The trace spans +-Range/EUScale: a sine of a tenth of the range keeps to the
    ''' middle fifth of the graph.</summary>
    <Fact>
    Public Sub MeasurementDrawsChannel1ScaledToRange()
        e.Input.Range(1) = 10
        ' A peak of a tenth of the range times EUScale is 1 V here (range 10, scale 1), and index
        ' 0 picks the sine.
        f.Amplitude.Text = CStr(e.Input.Range(1) * e.Input.EUScale(1) / 10)
        f.cmbTypes.SelectedIndex = 0
        f.btnSet.PerformClick()
        f.cmdStartDAC.PerformClick()
        f.cmdStartADC.PerformClick()
        Assert.True(WaitFor(Function() FieldOf(f, "vData") IsNot Nothing))
        Assert.Equal(1, e.Input.Enable(1))
        Assert.Same(e.yData(1), FieldOf(f, "vData"))
        Dim rows = GreenRows(f.picGraph), h = f.picGraph.Height
        ' The trace is centred at half height and swings a tenth of half the height each way; on a
        ' 200-pixel graph its rows run from 90 to 110, inside the allowed 80 to 120.
        Assert.InRange(rows.Min(), CInt(h * 0.4), h \ 2)
        Assert.InRange(rows.Max(), h \ 2, CInt(h * 0.6))
        Assert.Equal(e.Source.State(1), f.lblState.Text)
        f.cmdStopADC.PerformClick()
        AssertFramesStopped(f)
    End Sub

    <Fact>
    Public Sub HelpShowsMessage()
        Assert.StartsWith("This application demonstrates how to control the Dordarel front end source.", MessageOf(AddressOf f.CmdHelp.PerformClick))
    End Sub

    <Fact>
    Public Sub EngineErrorShowsCodeAndText()
        ' -1 is below the amplitude range of 0 to 10, so the engine raises its error when Set
        ' sends it.
        f.Amplitude.Text = "-1"
        AssertShowsError(e, AddressOf f.btnSet.PerformClick)
    End Sub
End Class
