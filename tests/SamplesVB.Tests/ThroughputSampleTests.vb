Imports System.IO
Imports Throughput_Sample_VB

''' <summary>The throughput sample's frmMain, on the stand-in engine.</summary>
Public Class ThroughputSampleTests
    Implements IDisposable

    Private ReadOnly f As frmMain = frmMain.DefInstance
    Private ReadOnly e As ME4RLib.MeasEngine
    ''' <summary>
    ''' A GUID names a new folder for each test object, so files from other runs cannot upset
    ''' Assert.Single; Dispose deletes the folder with all its contents.
    ''' </summary>
    Private ReadOnly sDir As String = Path.Combine(Path.GetTempPath(), "ThruputTest" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' The folder exists before the form is shown, so tests can set it as FileFolder, which
        ' must name an existing directory.
        Directory.CreateDirectory(sDir)
        f.Show()
        e = EngineOf(f)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        Directory.Delete(sDir, True)
    End Sub

    ''' <summary>Starts a measurement and waits for its first frame.</summary>
    Private Function FirstFrame() As Object
        ' vData stays Nothing until a frame with data has been drawn, so the wait ends on the
        ' first such frame.
        f.cmdStartADC.PerformClick()
        Assert.True(WaitFor(Function() FieldOf(f, "vData") IsNot Nothing))
        Return FieldOf(f, "vData")
    End Function

    <Fact>
    Public Sub StartSwitchesThroughputOnAndShowsParameters()
        ' The engine's throughput Enable starts at 0, so the 1 here was set by the form when it
        ' was shown.
        Assert.Equal(1, e.Thruput.Enable)
        Assert.True(f.EnLWR.Checked)
        Assert.Equal(Joined(e.Thruput.FileFormats), Joined(f.cmbTypes.Items))
        Assert.Equal(e.Thruput.FileFormat, f.cmbTypes.Text)
        Assert.Equal(CStr(e.Thruput.RecordTime), f.RecTime.Text)
        Assert.Equal(e.Thruput.FileFolder, f.FileFolder.Text)
    End Sub

    <Fact>
    Public Sub SetThenGetParameters()
        f.cmbTypes.SelectedIndex = 1
        ' Index 1 is "Binary"; the unchecked box must reach the engine as Enable 0.
        f.EnLWR.CheckState = CheckState.Unchecked
        f.RecTime.Text = "3"
        f.FileFolder.Text = sDir
        f.btnSet.PerformClick()
        Assert.Equal({f.cmbTypes.Text, "0", "3", sDir}, {e.Thruput.FileFormat, CStr(e.Thruput.Enable), CStr(e.Thruput.RecordTime), e.Thruput.FileFolder})
        ' Both boxes are cleared, so Get has to refill them from the engine.
        f.RecTime.Text = ""
        f.FileFolder.Text = ""
        f.btnGet.PerformClick()
        Assert.Equal({"3", sDir}, {f.RecTime.Text, f.FileFolder.Text})
        Assert.False(f.EnLWR.Checked)
    End Sub

    <Fact>
    Public Sub MeasurementShowsChannel1TraceUntilStop()
        ' Throughput is unchecked here, while the recording test keeps it on with a one-second
        ' record time.
        f.EnLWR.CheckState = CheckState.Unchecked
        Dim v = FirstFrame()
        Assert.Same(e.yData(1), v)
        Assert.NotEmpty(GreenRows(f.picGraph))
        f.cmdStopADC.PerformClick()
        AssertFramesStopped(f)
    End Sub

    <Fact>
    Public Sub RecordDoneStopsAndShowsMessage()
        f.RecTime.Text = "1"
        f.FileFolder.Text = sDir
        f.cmbTypes.SelectedIndex = 0
        f.btnSet.PerformClick()
        ' With throughput on and a one-second record time, recording ends on its own; the message
        ' is caught over the click and the wait for the first frame, and the new folder must then
        ' hold exactly one file that is not empty.
        Assert.Equal("Recording has finished.", MessageOf(Sub() FirstFrame()))
        Dim files = Directory.GetFiles(sDir)
        Assert.Single(files)
        Assert.NotEqual(0L, New FileInfo(files(0)).Length)
        AssertFramesStopped(f)
    End Sub

    <Fact>
    Public Sub SourceStartStopReachesChannel1()
        f.EnLWR.CheckState = CheckState.Unchecked
        FirstFrame()
        f.cmdStartDAC.PerformClick()
        ' Both conditions are waited for because frames keep coming; a peak above half the
        ' amplitude shows the source reaches channel 1, and after Stop it must fall below a
        ' hundredth of it.
        Assert.True(WaitFor(Function() FieldOf(f, "vData") IsNot Nothing AndAlso Peak(FieldOf(f, "vData")) > e.Source.Amplitude(1) / 2))
        f.cmdStopDAC.PerformClick()
        Assert.True(WaitFor(Function() FieldOf(f, "vData") IsNot Nothing AndAlso Peak(FieldOf(f, "vData")) < e.Source.Amplitude(1) / 100))
        f.cmdStopADC.PerformClick()
    End Sub

    <Fact>
    Public Sub HelpShowsMessage()
        Assert.StartsWith("This sample application demonstrates the implementation of throughputting", MessageOf(AddressOf f.CmdHelp.PerformClick))
    End Sub

    <Fact>
    Public Sub EngineErrorShowsCodeAndText()
        ' A folder inside sDir that was never created fails Directory.Exists, so Set makes the
        ' engine raise its error.
        f.FileFolder.Text = Path.Combine(sDir, "none")
        AssertShowsError(e, AddressOf f.btnSet.PerformClick)
    End Sub
End Class
