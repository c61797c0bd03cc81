Imports System.Reflection
Imports ME4RLib

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives the samples' forms as a user does, on the test's thread.</summary>
Module Ui
    ''' <summary>Pumps messages until bDone holds or nMs pass; returns bDone.</summary>
    Function WaitFor(ByVal bDone As Func(Of Boolean), Optional ByVal nMs As Integer = 5000) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until bDone() OrElse sw.ElapsedMilliseconds > nMs
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return bDone()
    End Function

    ''' <summary>Pumps messages for nMs.</summary>
    Sub Pump(ByVal nMs As Integer)
        WaitFor(Function() False, nMs)
    End Sub

    ''' <summary>Runs click; once a visible form that fits opens (a modal one too), runs inside
    ''' on it from a timer, then closes it. Returns whether one opened.</summary>
    Function OnForm(ByVal click As Action, ByVal fits As Func(Of Form, Boolean), ByVal inside As Action(Of Form)) As Boolean
        Dim bSeen = False, err As Exception = Nothing
        Using t As New Timer With {.Interval = 20}
            AddHandler t.Tick, Sub()
                                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Visible AndAlso fits(o))
                                   If f Is Nothing OrElse bSeen Then Return
                                   bSeen = True
                                   t.Stop()
                                   Try
                                       inside(f)
                                   Catch ex As Exception
                                       err = ex
                                   End Try
                                   If f.Visible Then f.Close()
                               End Sub
            t.Start()
            click()
            WaitFor(Function() bSeen)
        End Using
        If err IsNot Nothing Then Throw New Exception("In the form: " & err.Message, err)
        Return bSeen
    End Function

    ''' <summary>The text of the message box that click shows (closed at once), or Nothing.</summary>
    Function MessageOf(ByVal click As Action) As String
        Dim s As String = Nothing
        OnForm(click, Function(f) f.GetType().Name = "MessageBoxForm", Sub(f) s = CStr(FieldOf(f, "msgbox_text")))
        Return s
    End Function

    ''' <summary>Checks that no frame reaches the form any more.</summary>
    Sub AssertFramesStopped(ByVal f As Form)
        Pump(200)
        Dim v = FieldOf(f, "vData")
        Pump(300)
        Assert.Same(v, FieldOf(f, "vData"))
    End Sub

    ''' <summary>A private field, such as a form's frame data vData.</summary>
    Function FieldOf(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>The engine a sample's form holds in its private WithEvents ME4R.</summary>
    Function EngineOf(ByVal f As Form) As MeasEngine
        Return CType(f.GetType().GetProperty("ME4R", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f), MeasEngine)
    End Function

    ''' <summary>Runs cause and checks that the sample shows the engine's Error event as its
    ''' message "Error Code: n,    text".</summary>
    Sub AssertShowsError(ByVal e As MeasEngine, ByVal cause As Action)
        Dim sExpected As String = Nothing
        AddHandler e.Error, Sub(nId, sText) sExpected = "Error Code: " & nId & ",    " & sText
        Dim s = MessageOf(cause)
        Assert.NotNull(sExpected)
        Assert.Equal(sExpected, s)
    End Sub

    ''' <summary>A list's items (a combo box's or an engine's), joined by commas.</summary>
    Function Joined(ByVal items As IEnumerable) As String
        Return String.Join(",", items.Cast(Of Object))
    End Function

    ''' <summary>The largest size among a frame's values.</summary>
    Function Peak(ByVal vData As Object) As Single
        Return CType(vData, Single()).Max(Function(v) Math.Abs(v))
    End Function

    ''' <summary>The rows of the control's screen image that hold a green (trace) pixel.</summary>
    Function GreenRows(ByVal c As Control) As Integer()
        Using b As New Bitmap(c.Width, c.Height), g = Graphics.FromImage(b)
            g.CopyFromScreen(c.PointToScreen(Point.Empty), Point.Empty, c.Size)
            Return Enumerable.Range(0, c.Height).Where(Function(y) Enumerable.Range(0, c.Width).Any(Function(x) b.GetPixel(x, y).G > 100 AndAlso b.GetPixel(x, y).R < 80)).ToArray()
        End Using
    End Function
End Module
