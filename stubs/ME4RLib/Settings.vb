' Stand-in for the front end measurement engine ME4RLib (a device that can't be had here): its
' setting objects. A setter that gets a value the front end can't take raises the engine's Error
' and keeps the old value.
Imports System.IO

''' <summary>The source output (one output: channel 1), which every input sees.</summary>
Public Class SourceParams
    Private ReadOnly mEngine As MeasEngine
    Private mType As String = "Sine"
    Private mAmplitude As Double = 1, mFreq As Double = 25, mDuty As Double = 50
    Private mCoupling As Integer
    Friend IsOn As Boolean

    Friend Sub New(ByVal e As MeasEngine)
        mEngine = e
    End Sub

    Public ReadOnly Property Types(ByVal nChannel As Integer) As Object
        Get
            Return New String() {"Sine", "Random", "Burst Random"}
        End Get
    End Property

    Public Property Type(ByVal nChannel As Integer) As String
        Get
            Return mType
        End Get
        Set(ByVal value As String)
            If mEngine.Check(Array.IndexOf(Types(nChannel), value) >= 0, "source type", value) Then mType = value
        End Set
    End Property

    Public ReadOnly Property State(ByVal nChannel As Integer) As String
        Get
            Return If(IsOn, "Source On", "Source Off")
        End Get
    End Property

    ''' <summary>Peak output in volts, 0 to 10.</summary>
    Public Property Amplitude(ByVal nChannel As Integer) As Double
        Get
            Return mAmplitude
        End Get
        Set(ByVal value As Double)
            If mEngine.Check(value >= 0 AndAlso value <= 10, "amplitude", value) Then mAmplitude = value
        End Set
    End Property

    Public Property SineFreq(ByVal nChannel As Integer) As Double
        Get
            Return mFreq
        End Get
        Set(ByVal value As Double)
            If mEngine.Check(value > 0 AndAlso value <= 20000, "sine frequency", value) Then mFreq = value
        End Set
    End Property

    ''' <summary>Percent of each block that a burst random output is on.</summary>
    Public Property BurstDutyCycle(ByVal nChannel As Integer) As Double
        Get
            Return mDuty
        End Get
        Set(ByVal value As Double)
            If mEngine.Check(value >= 0 AndAlso value <= 100, "burst duty cycle", value) Then mDuty = value
        End Set
    End Property

    ''' <summary>0 or 1.</summary>
    Public Property ControlCoupling(ByVal nChannel As Integer) As Integer
        Get
            Return mCoupling
        End Get
        Set(ByVal value As Integer)
            If mEngine.Check(value = 0 OrElse value = 1, "control coupling", value) Then mCoupling = value
        End Set
    End Property

    Public Sub Start()
        IsOn = True
        mEngine.SourceChanged()
    End Sub

    Public Sub [Stop]()
        IsOn = False
        mEngine.SourceChanged()
    End Sub
End Class

Public Class InputParams
    Private ReadOnly mEngine As MeasEngine
    Private ReadOnly mEnable() As Integer = {0, 1, 1, 0, 0}
    Private ReadOnly mCoupling() As String = {"", "AC", "AC", "AC", "AC"}
    ' The hardware ranges are 10^(k/2) V; Ranges lists them rounded to 0.001.
    Private Shared ReadOnly sRanges() As Double = {0.1, Math.Sqrt(0.1), 1, Math.Sqrt(10), 10}
    Private ReadOnly mRange() As Double = {0, 10, 10, 10, 10}

    Friend Sub New(ByVal e As MeasEngine)
        mEngine = e
    End Sub

    ''' <summary>1 for an enabled input, 0 for a disabled one.</summary>
    Public Property Enable(ByVal nChannel As Integer) As Integer
        Get
            Return mEnable(nChannel)
        End Get
        Set(ByVal value As Integer)
            If mEngine.Check(value = 0 OrElse value = 1, "input enable", value) Then mEnable(nChannel) = value
        End Set
    End Property

    Public ReadOnly Property Couplings(ByVal nChannel As Integer) As Object
        Get
            Return New String() {"AC", "DC"}
        End Get
    End Property

    Public Property Coupling(ByVal nChannel As Integer) As String
        Get
            Return mCoupling(nChannel)
        End Get
        Set(ByVal value As String)
            If mEngine.Check(Array.IndexOf(Couplings(nChannel), value) >= 0, "coupling", value) Then mCoupling(nChannel) = value
        End Set
    End Property

    Public ReadOnly Property Ranges(ByVal nChannel As Integer) As Object
        Get
            Return Array.ConvertAll(sRanges, Function(r) Math.Round(r, 3))
        End Get
    End Property

    ''' <summary>The input range in volts; a value within 0.001 of a hardware range sets that.</summary>
    Public Property Range(ByVal nChannel As Integer) As Double
        Get
            Return mRange(nChannel)
        End Get
        Set(ByVal value As Double)
            Dim k = Array.FindIndex(sRanges, Function(r) Math.Abs(r - value) < 0.001)
            If mEngine.Check(k >= 0, "range", value) Then mRange(nChannel) = sRanges(k)
        End Set
    End Property

    Public ReadOnly Property EU(ByVal nChannel As Integer) As String
        Get
            Return "V"
        End Get
    End Property

    ''' <summary>Volts per engineering unit.</summary>
    Public ReadOnly Property EUScale(ByVal nChannel As Integer) As Double
        Get
            Return 1
        End Get
    End Property
End Class

Public Class SetupParams
    Private ReadOnly mEngine As MeasEngine
    Private mBlockSize As Integer = 1024
    Private mSpan As Double = 1000
    Private mWindow As String = "Hanning"

    Friend Sub New(ByVal e As MeasEngine)
        mEngine = e
    End Sub

    Public ReadOnly Property BlockSizeRange As Object
        Get
            Return New Integer() {256, 512, 1024, 2048}
        End Get
    End Property

    Public Property BlockSize As Integer
        Get
            Return mBlockSize
        End Get
        Set(ByVal value As Integer)
            If mEngine.Check(Array.IndexOf(BlockSizeRange, value) >= 0, "block size", value) Then mBlockSize = value
        End Set
    End Property

    ''' <summary>Frequency spans in Hz; the sample rate is 2.56 times the span.</summary>
    Public ReadOnly Property Spans As Object
        Get
            Return New Double() {100, 200, 500, 1000, 2000, 5000, 10000}
        End Get
    End Property

    Public Property Span As Double
        Get
            Return mSpan
        End Get
        Set(ByVal value As Double)
            If mEngine.Check(Array.IndexOf(Spans, value) >= 0, "span", value) Then mSpan = value
        End Set
    End Property

    Public ReadOnly Property Windows As Object
        Get
            Return New String() {"Uniform", "Hanning", "Hamming"}
        End Get
    End Property

    Public Property Window As String
        Get
            Return mWindow
        End Get
        Set(ByVal value As String)
            If mEngine.Check(Array.IndexOf(Windows, value) >= 0, "window", value) Then mWindow = value
        End Set
    End Property

    ''' <summary>The window is a - (1 - a) cos(2 pi i / N).</summary>
    Friend ReadOnly Property WindowA As Double
        Get
            Return {1, 0.5, 0.54}(Array.IndexOf(Windows, mWindow))
        End Get
    End Property
End Class

''' <summary>Linear averaging ends the measurement after Number frames; None runs until Stop.</summary>
Public Class AverageParams
    Private ReadOnly mEngine As MeasEngine
    Private mType As String = "None"
    Private mNumber As Integer = 10

    Friend Sub New(ByVal e As MeasEngine)
        mEngine = e
    End Sub

    Public ReadOnly Property Types As Object
        Get
            Return New String() {"None", "Linear"}
        End Get
    End Property

    Public Property Type As String
        Get
            Return mType
        End Get
        Set(ByVal value As String)
            If mEngine.Check(Array.IndexOf(Types, value) >= 0, "average type", value) Then mType = value
        End Set
    End Property

    Public Property Number As Integer
        Get
            Return mNumber
        End Get
        Set(ByVal value As Integer)
            If mEngine.Check(value >= 1, "average number", value) Then mNumber = value
        End Set
    End Property
End Class

''' <summary>Throughput: with Enable 1, Start records channel 1 for RecordTime seconds into a
''' file in FileFolder.</summary>
Public Class ThruputParams
    Private ReadOnly mEngine As MeasEngine
    Private mFormat As String = "ASCII"
    Private mTime As Integer = 5
    Private mFolder As String = Path.GetTempPath()
    Private mEnable As Integer

    Friend Sub New(ByVal e As MeasEngine)
        mEngine = e
    End Sub

    Public ReadOnly Property FileFormats As Object
        Get
            Return New String() {"ASCII", "Binary"}
        End Get
    End Property

    Public Property FileFormat As String
        Get
            Return mFormat
        End Get
        Set(ByVal value As String)
            If mEngine.Check(Array.IndexOf(FileFormats, value) >= 0, "file format", value) Then mFormat = value
        End Set
    End Property

    ''' <summary>Seconds.</summary>
    Public Property RecordTime As Integer
        Get
            Return mTime
        End Get
        Set(ByVal value As Integer)
            If mEngine.Check(value >= 1, "record time", value) Then mTime = value
        End Set
    End Property

    Public Property FileFolder As String
        Get
            Return mFolder
        End Get
        Set(ByVal value As String)
            If mEngine.Check(Directory.Exists(value), "file folder", value, 2) Then mFolder = value
        End Set
    End Property

    Public Property Enable As Integer
        Get
            Return mEnable
        End Get
        Set(ByVal value As Integer)
            If mEngine.Check(value = 0 OrElse value = 1, "throughput enable", value) Then mEnable = value
        End Set
    End Property
End Class
