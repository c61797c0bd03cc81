' Stand-in for the front end measurement engine ME4RLib (a device that can't be had here): a
' simulated front end. Its inputs see its own source output; frames come from a timer on the
' thread that called Open, one at a time after ReadDone; throughput records channel 1 to a file.
Imports System.IO

Public Class MeasEngine
    Public Event DataAvailable()
    Public Event [Error](ByVal nErrorID As Integer, ByVal sErrorStr As String)
    Public Event MeasEnded()
    Public Event RecordDone(ByVal nFlag As Integer)

    Public Property Address As String = ""
    Public ReadOnly Property Source As SourceParams
    Public ReadOnly Property Input As InputParams
    Public ReadOnly Property MeasSetup As SetupParams
    Public ReadOnly Property Average As AverageParams
    Public ReadOnly Property Thruput As ThruputParams

    Private WithEvents mTimer As Windows.Forms.Timer
    Private mReadyAt As Date
    Private ReadOnly mClock As New Stopwatch
    Private ReadOnly mRnd As New Random
    Private mDataType As String = "Time"
    Private mRunning, mPending, mNoData, mBinary As Boolean
    Private mFrame As Integer
    ' Per channel, the latest frame's yData, yReal, yImag and xData; Nothing for no frame.
    Private ReadOnly mData(4)()() As Single
    Private mRec As BinaryWriter
    Private mRecN, mRecEnd As Long

    Public Sub New()
        Source = New SourceParams(Me)
        Input = New InputParams(Me)
        MeasSetup = New SetupParams(Me)
        Average = New AverageParams(Me)
        Thruput = New ThruputParams(Me)
    End Sub

    Public ReadOnly Property NumberOfInputs As Integer
        Get
            Return 4
        End Get
    End Property

    ''' <summary>1 once the front end has powered up, half a second after Open; 0 before.</summary>
    Public ReadOnly Property SystemReady As Integer
        Get
            Return If(mTimer IsNot Nothing AndAlso Now >= mReadyAt, 1, 0)
        End Get
    End Property

    Public ReadOnly Property DataTypes As Object
        Get
            Return New String() {"Time", "Spectrum"}
        End Get
    End Property

    Public Property DataType As String
        Get
            Return mDataType
        End Get
        Set(ByVal value As String)
            If Check(Array.IndexOf(DataTypes, value) >= 0, "data type", value) Then mDataType = value
        End Set
    End Property

    Public ReadOnly Property MeasFrameNbr As Integer
        Get
            Return mFrame
        End Get
    End Property

    Public ReadOnly Property yData(ByVal nChannel As Integer) As Object
        Get
            Return Part(nChannel, 0)
        End Get
    End Property

    Public ReadOnly Property yReal(ByVal nChannel As Integer) As Object
        Get
            Return Part(nChannel, 1)
        End Get
    End Property

    Public ReadOnly Property yImag(ByVal nChannel As Integer) As Object
        Get
            Return Part(nChannel, 2)
        End Get
    End Property

    Public ReadOnly Property xData(ByVal nChannel As Integer) As Object
        Get
            Return Part(nChannel, 3)
        End Get
    End Property

    Private Function Part(ByVal nChannel As Integer, ByVal nPart As Integer) As Object
        If mNoData OrElse mData(nChannel) Is Nothing Then Return Nothing
        Return mData(nChannel)(nPart)
    End Function

    Public Sub Open()
        mTimer = New Windows.Forms.Timer With {.Interval = 100}
        mTimer.Start()
        mReadyAt = Now.AddMilliseconds(500)
    End Sub

    Public Sub Close()
        [Stop]()
        If mTimer IsNot Nothing Then mTimer.Dispose()
        mTimer = Nothing
    End Sub

    ''' <summary>Starts the frames and, with throughput enabled, the recording.</summary>
    Public Sub Start()
        [Stop]()
        mFrame = 0
        mPending = False
        mRunning = True
        mClock.Restart()
        If Thruput.Enable <> 1 Then Exit Sub
        mBinary = Thruput.FileFormat = "Binary"
        Dim sFile = Path.Combine(Thruput.FileFolder, "Thruput" & Now.ToString("yyyyMMdd_HHmmss") & If(mBinary, ".bin", ".txt"))
        Try
            mRec = New BinaryWriter(File.Create(sFile))
        Catch ex As Exception
            RaiseEvent [Error](3, "Cannot write " & sFile & ": " & ex.Message)
        End Try
        mRecN = 0
        mRecEnd = CLng(Thruput.RecordTime * SampleRate)
    End Sub

    ''' <summary>Stops the frames and the recording (what was recorded stays in its file).</summary>
    Public Sub [Stop]()
        mRunning = False
        If mRec IsNot Nothing Then mRec.Close()
        mRec = Nothing
    End Sub

    Public Sub ReadDone()
        mPending = False
    End Sub

    ''' <summary>Tells the caller of a source change through a DataAvailable without data.</summary>
    Friend Sub SourceChanged()
        If mPending Then Exit Sub
        mNoData = True
        mPending = True
        RaiseEvent DataAvailable()
    End Sub

    ''' <summary>Raises Error for a value the front end can't take; returns whether it can.</summary>
    Friend Function Check(ByVal bOk As Boolean, ByVal sWhat As String, ByVal vValue As Object, Optional ByVal nErrorID As Integer = 1) As Boolean
        If Not bOk Then RaiseEvent [Error](nErrorID, "Invalid " & sWhat & ": " & CStr(vValue))
        Return bOk
    End Function

    Private ReadOnly Property SampleRate As Double
        Get
            Return 2.56 * MeasSetup.Span
        End Get
    End Property

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        If mRec IsNot Nothing Then Record()
        If Not mRunning OrElse mPending Then Exit Sub
        MakeFrame()
        mRunning = Average.Type = "None" OrElse mFrame < Average.Number
        mPending = True
        RaiseEvent DataAvailable()
        If Not mRunning Then RaiseEvent MeasEnded()
    End Sub

    ''' <summary>Writes channel 1's samples up to now; at the record time, ends with RecordDone.</summary>
    Private Sub Record()
        Dim nNow = Math.Min(mRecEnd, CLng(mClock.Elapsed.TotalSeconds * SampleRate))
        For n = mRecN To nNow - 1
            Dim v = Sample(1, n)
            If mBinary Then
                mRec.Write(v)
            Else
                mRec.Write(Text.Encoding.ASCII.GetBytes(v.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf))
            End If
        Next
        mRecN = nNow
        If mRecN < mRecEnd Then Exit Sub
        mRec.Close()
        mRec = Nothing
        RaiseEvent RecordDone(1)
    End Sub

    ''' <summary>What input nChannel reads at sample n: the source output and a little noise, in
    ''' EU, clipped at the input range.</summary>
    Private Function Sample(ByVal nChannel As Integer, ByVal n As Long) As Single
        Dim v = 0.001 * (mRnd.NextDouble() - 0.5)
        Dim a = Source.Amplitude(1)
        If Source.IsOn Then
            Select Case Source.Type(1)
                Case "Sine" : v += a * Math.Sin(2 * Math.PI * Source.SineFreq(1) * n / SampleRate)
                Case "Random" : v += a * (2 * mRnd.NextDouble() - 1)
                Case "Burst Random" : If n Mod MeasSetup.BlockSize < MeasSetup.BlockSize * Source.BurstDutyCycle(1) / 100 Then v += a * (2 * mRnd.NextDouble() - 1)
            End Select
        End If
        Dim r = Input.Range(nChannel)
        Return CSng(Math.Max(-r, Math.Min(r, v)) / Input.EUScale(nChannel))
    End Function

    ''' <summary>Reads the next block of each enabled input, its windowed DFT (up to the span)
    ''' and, with linear averaging, the running mean of the spectrum.</summary>
    Private Sub MakeFrame()
        Dim nBlock = MeasSetup.BlockSize, nLines = CInt(nBlock / 2.56) + 1, fs = SampleRate
        Dim n0 = CLng(mFrame) * nBlock
        Dim a = MeasSetup.WindowA
        Dim c(nBlock - 1), s(nBlock - 1) As Double
        For i = 0 To nBlock - 1
            c(i) = Math.Cos(2 * Math.PI * i / nBlock)
            s(i) = Math.Sin(2 * Math.PI * i / nBlock)
        Next
        mFrame += 1
        mNoData = False
        For ch = 1 To NumberOfInputs
            Dim prev = mData(ch)
            mData(ch) = Nothing
            If Input.Enable(ch) <> 1 Then Continue For
            Dim t(nBlock - 1), w(nBlock - 1), re(nLines - 1), im(nLines - 1), mag(nLines - 1) As Single
            For i = 0 To nBlock - 1
                t(i) = Sample(ch, n0 + i)
                w(i) = CSng(t(i) * (a - (1 - a) * c(i)) * 2 / (a * nBlock))
            Next
            For k = 0 To nLines - 1
                For i = 0 To nBlock - 1
                    re(k) += CSng(w(i) * c(k * i Mod nBlock))
                    im(k) -= CSng(w(i) * s(k * i Mod nBlock))
                Next
                mag(k) = CSng(Math.Sqrt(re(k) ^ 2 + im(k) ^ 2))
            Next
            Dim y = If(mDataType = "Time", t, mag)
            Dim x(y.Length - 1) As Single
            Dim bAvg = Average.Type = "Linear" AndAlso mDataType = "Spectrum" AndAlso prev IsNot Nothing AndAlso prev(0).Length = y.Length
            For i = 0 To y.Length - 1
                x(i) = CSng(If(mDataType = "Time", i / fs, i * fs / nBlock))
                If bAvg Then y(i) = prev(0)(i) + (y(i) - prev(0)(i)) / mFrame
            Next
            mData(ch) = New Single()() {y, re, im, x}
        Next
    End Sub
End Class

''' <summary>The engine's class, as the throughput sample creates it.</summary>
Public Class MeasEngineClass
    Inherits MeasEngine
End Class
