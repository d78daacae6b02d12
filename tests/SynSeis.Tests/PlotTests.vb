''' <summary>
''' The Plot menu: the seismogram (job 10), the trace forms (job 11) and the time-distance curves
''' (jobs 12 and 13), with the print choices of frmSelPrnt.
''' </summary>
Public Class PlotTests

    ''' <summary>
    ''' Three interfaces 5, 10 and 15 m thick, velocities 500, 1500, 2500 and 4000 m/s; shot offset
    ''' and geophone interval 5 m.
    ''' </summary>
    Private Const ThreeInterfaces As String = """Three""" & vbCrLf & """M"",""C"",3" & vbCrLf & "500,5" & vbCrLf & "1500,10" & vbCrLf & "2500,15" & vbCrLf & "4000" & vbCrLf & "5" & vbCrLf & "5" & vbCrLf

    ''' <summary>
    ''' Layers 50 and 100 ft thick over a short spread (geophones every 2 ft from 2 ft): the
    ''' reflections, at 100 to 192 ms, come long after the direct wave, which ends at 48 ms.
    ''' </summary>
    Private Const DeepReflectors As String = """Deep""" & vbCrLf & """E"",""C"",2" & vbCrLf & "1000,50" & vbCrLf & "2000,100" & vbCrLf & "3000" & vbCrLf & "2" & vbCrLf & "2" & vbCrLf

    ''' <summary>
    ''' A model whose arrivals all come within 10 ms: a 2000 m/s layer 1 m thick over 5000 m/s,
    ''' geophones every 0.5 m from 0.5 m.
    ''' </summary>
    Private Const ShortTimes As String = """Short""" & vbCrLf & """M"",""C"",1" & vbCrLf & "2000,1" & vbCrLf & "5000" & vbCrLf & "0.5" & vbCrLf & "0.5" & vbCrLf

    ''' <summary>
    ''' Answers the print dialog as a user who asks for two copies; the document is drawn into a
    ''' preview, not printed.
    ''' </summary>
    Private Shared Function TwoCopies(ByVal document As Printing.PrintDocument) As Action(Of Form)
        document.PrintController = New Printing.PreviewPrintController
        Return Sub(f)
                   f.Controls.OfType(Of GroupBox).Single(Function(g) g.Text = "Copies").Controls.OfType(Of NumericUpDown).Single.Value = 2
                   DirectCast(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Counts, on the screen, the tics of the time axis drawn left of the curve's picture box.
    ''' </summary>
    Private Shared Function TimeTics(ByVal Dlg As frmReflectTD) As Integer
        Dim Top As Point = Dlg.PointToScreen(New Point(Dlg.picTD.Left - 6, Dlg.picTD.Top - 5))
        Dim Tics As Integer = 0, Dark As Boolean = False, y As Integer
        Using Column As New Bitmap(1, Dlg.picTD.Height + 10), g As Graphics = Graphics.FromImage(Column)
            g.CopyFromScreen(Top, Point.Empty, Column.Size)
            For y = 0 To Column.Height - 1
                If Column.GetPixel(0, y).GetBrightness < 0.5 AndAlso Not Dark Then Tics += 1
                Dark = Column.GetPixel(0, y).GetBrightness < 0.5
            Next y
        End Using
        Return Tics
    End Function

    Private Shared Sub RightClick(ByVal target As Control, ByVal x As Single, ByVal y As Single)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {New MouseEventArgs(MouseButtons.Right, 1, CInt(x), CInt(y), 0)})
    End Sub

    ''' <summary>
    ''' Draws the reflection seismogram with the given delay. Returns the first sample of trace 1
    ''' that a wavelet reaches, and the trace's width in samples.
    ''' </summary>
    Private Shared Function Draw(ByVal Dlg As frmPltSeis, ByVal delay As String) As Integer()
        Dlg.chkReflect.Checked = True
        Dlg.optFor.Checked = True
        Dlg.optWiggle.Checked = True
        Dlg.editSweep.Text = "300"
        Dlg.editDelay.Text = delay
        Dlg.cmdDraw.PerformClick()
        Dim Trace(,) As Single = DirectCast(PrivateField(Dlg, "Trace"), Single(,))
        Return {Enumerable.Range(1, Trace.GetUpperBound(1)).First(Function(j) Trace(1, j) <> 0), Trace.GetUpperBound(1)}
    End Function

    <Fact>
    Public Sub SeismogramPlacesEachWaveletAtItsArrivalLessTheDelay()
        Load(TwoInterfaces)
        Dim Plain() As Integer = Nothing, Delayed() As Integer
        Using Main As New frmMain, Windows As New Modals(Sub(f)
                                                             Plain = Draw(DirectCast(f, frmPltSeis), "0")
                                                             f.Close()
                                                         End Sub)
            Main.mnuPlotSeismogram.PerformClick()
        End Using
        Using Dlg As New frmPltSeis
            Dlg.Show()
            Delayed = Draw(Dlg, "5")
            ' An empty delay box draws as no delay.
            Assert.Equal(Plain, Draw(Dlg, ""))
        End Using
        ' The direct wave reaches geophone 1 at 10 ms: sample Int(width * (10 - delay) / 300) + 2.
        Assert.Equal(Int(Plain(1) * 10 / 300) + 2, Plain(0))
        Assert.Equal(Int(Plain(1) * 5 / 300) + 2, Delayed(0))
    End Sub

    <Fact>
    Public Sub SeismogramNeedsAnAnalysisTypeAndOffersOnlyReflectionAfterAnInversion()
        Load(Inverted, Modals.Press(DialogResult.Yes))
        Using Dlg As New frmPltSeis
            Dlg.Show()
            Assert.False(Dlg.chkRefract.Enabled)
            Assert.True(Dlg.chkReflect.Checked)
        End Using

        Load(TwoInterfaces)
        Using Dlg As New frmPltSeis, Boxes As New Modals()
            Dlg.Show()
            Dlg.cmdDraw.PerformClick()
            Assert.Equal({"Warning: Type of analysis has not be selected!"}, Boxes.Seen.ToArray)
            Assert.False(Dlg.cmdPrint.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SeismogramPrintsAloneAfterTheAxesOrWithItsReport()
        Load(TwoInterfaces)
        Using Dlg As New frmPltSeis
            Dlg.Show()
            Draw(Dlg, "0")
            Assert.True(Dlg.cmdPrint.Enabled)
            Dlg.optSeisOnly.Checked = True
            Using Boxes As New Modals(Sub(f) DirectCast(f, frmAxesDim).cmdCancel.PerformClick())
                Dlg.cmdPrint.PerformClick()
                Assert.Single(Boxes.Seen)
            End Using
            Assert.Equal(0, ChkErr)

            ' With the short report the axes are fixed, and the printer is asked for next; the
            ' print takes the dialog's choices.
            xAxisIn = 8
            Dlg.optSeisShortRept.Checked = True
            Using Boxes As New Modals(TwoCopies(Dlg.PrintDoc))
                Dlg.cmdPrint.PerformClick()
                Assert.Single(Boxes.Seen)
            End Using
            Assert.Equal({5.5F, 3.5F}, {xAxisIn, yAxisIn})
            Assert.Equal(2, Dlg.PrintDoc.PrinterSettings.Copies)
        End Using
    End Sub

    <Fact>
    Public Sub TraceFormChangesAreKeptOnAcceptOnly()
        Dim Edit As Action(Of frmWaveForm) = Sub(Dlg)
                                                  Dlg.optAirSig.Checked = True
                                                  Dlg.editAmp.Text = "60"
                                                  Dlg.editFreq.Text = "450"
                                                  Dlg.cmdDraw.PerformClick()
                                              End Sub
        Using Main As New frmMain, Windows As New Modals(Sub(f)
                                                             Edit(DirectCast(f, frmWaveForm))
                                                             DirectCast(f, frmWaveForm).cmdCancel.PerformClick()
                                                         End Sub,
                                                         Sub(f)
                                                             Edit(DirectCast(f, frmWaveForm))
                                                             DirectCast(f, frmWaveForm).cmdAccept.PerformClick()
                                                         End Sub)
            Main.mnuPlotTraceForm.PerformClick()
            Assert.Equal({80, 2.0F}, {AirAmp, AirFreq})
            Main.mnuPlotTraceForm.PerformClick()
        End Using
        ' The frequency box shows 150 times the stored value.
        Assert.Equal({60, 3.0F, SeisAmp}, {AirAmp, AirFreq, 40})
        AirAmp = 80
        AirFreq = 2.0

        ' An empty box and a zero sweep time are refused, and the trace is drawn as before.
        Using Dlg As New frmWaveForm, Boxes As New Modals()
            Dlg.Show()
            Dlg.editAmp.Text = ""
            Dlg.cmdDraw.PerformClick()
            Dlg.editAmp.Text = "40"
            Dlg.editRange.Text = "0"
            Dlg.cmdDraw.PerformClick()
            Dlg.Refresh()
            Assert.Equal(2, Boxes.Seen.Count)
            Assert.All(Boxes.Seen, Sub(s) Assert.StartsWith("Warning: An invalid AMPLITUDE", s))
        End Using
    End Sub

    <Fact>
    Public Sub RefractionCurveTellsAboutTheGeophoneRightClicked()
        Load(TwoInterfaces)
        Dim Shown As New List(Of String)
        Using Main As New frmMain, Windows As New Modals(Sub(f)
                                                             Dim Dlg As frmRefractTD = DirectCast(f, frmRefractTD)
                                                             Dlg.Refresh()
                                                             Dim GeoXY(,) As Single = DirectCast(PrivateField(Dlg, "GeoXY"), Single(,))
                                                             RightClick(Dlg.picTD, GeoXY(24, 1), GeoXY(24, 2))
                                                             Shown.AddRange({Dlg.lblGeoNum.Text, Dlg.lblArrTime.Text, Dlg.lblLayerNum.Text})
                                                             Dlg.Close()
                                                         End Sub)
            Main.mnuPlotRefractionCurve.PerformClick()
        End Using
        Assert.Equal({"  Geophone Number: 24", "  Arrival Time: " & Project.FirstArrivals(24).ToString("#,##0.0") & " msec", "  Assigned Layer Number: 3"}, Shown.ToArray)
    End Sub

    <Fact>
    Public Sub RefractionCurveOfAnInversionTellsThatItHasNoTimes()
        Load(TwoInterfaces)
        Load(Inverted, Modals.Press(DialogResult.Yes))
        Using Main As New frmMain, Boxes As New Modals()
            Main.mnuPlotRefractionCurve.PerformClick()
            ' The curve's window counts as open while its Load shows the message; it is never drawn.
            Assert.StartsWith("Warning: VELOCITY INVERSION; REFRACTION times have not been computed", Boxes.Seen.Last)
        End Using
    End Sub

    <Fact>
    Public Sub RefractionCurveBendsWhereTheHeadWavesCross()
        Load(ThreeInterfaces)
        Using Dlg As New frmRefractTD
            CallPrivate(Dlg, "CrossOver")
            Dim Xcross() As Single = DirectCast(PrivateField(Dlg, "Xcross"), Single())
            ' The head waves of layers i and i+1 meet at (intercept(i+1) - intercept(i)) / (1/Vi - 1/Vi+1).
            Assert.Equal({14.14, 42.77, 75.39}, Xcross.Skip(1).Take(3).Select(Function(x) Math.Round(CDbl(x), 2)).ToArray)
            Assert.Equal(60.42, CDbl(DirectCast(PrivateField(Dlg, "Tcross"), Single())(3)), 2)
        End Using
    End Sub

    <Theory>
    <InlineData(TwoInterfaces, 300, 7)>
    <InlineData(DeepReflectors, 220, 12)>
    <InlineData(ShortTimes, 7, 8)>
    Public Sub ReflectionCurveTimeAxisReachesPastTheLatestArrival(ByVal model As String, ByVal axisTop As Single, ByVal tics As Integer)
        Load(model)
        Using Dlg As New frmReflectTD
            Dlg.Show()
            Dlg.Refresh()
            Assert.Equal(axisTop, DirectCast(PrivateField(Dlg, "MaxTime"), Single))
            ' Tics from 0 to the top of the axis: under 10 ms one a millisecond.
            Assert.Equal(tics, TimeTics(Dlg))
        End Using
    End Sub

    <Fact>
    Public Sub ReflectionCurveTellsTheDirectWaveFromTheReflections()
        Load(TwoInterfaces)
        Dim Shown As New List(Of String)
        Using Main As New frmMain, Windows As New Modals(Sub(f)
                                                             Dim Dlg As frmReflectTD = DirectCast(f, frmReflectTD)
                                                             Dlg.Refresh()
                                                             Dim DirXY(,) As Single = DirectCast(PrivateField(Dlg, "DirXY"), Single(,))
                                                             Dim GeoXY(,,) As Single = DirectCast(PrivateField(Dlg, "GeoXY"), Single(,,))
                                                             RightClick(Dlg.picTD, DirXY(1, 1), DirXY(1, 2))
                                                             Shown.Add(Dlg.lblLayerNum.Text)
                                                             RightClick(Dlg.picTD, GeoXY(2, 24, 1), GeoXY(2, 24, 2))
                                                             Shown.AddRange({Dlg.lblLayerNum.Text, Dlg.lblArrTime.Text})
                                                             Dlg.Close()
                                                         End Sub)
            Main.mnuPlotReflectionCurve.PerformClick()
        End Using
        Assert.Equal({"  Direct Wave Arrival", "  Interface No: 2", "  Arrival Time: " & Format(Project.RFL_Times(24, 3), "#,##0.0") & " msec"}, Shown.ToArray)
    End Sub

    <Theory>
    <InlineData(GetType(frmRefractTD))>
    <InlineData(GetType(frmReflectTD))>
    Public Sub CurvePrintOffersTheCurveAloneOrWithTheModelOrNothing(ByVal curve As Type)
        Load(TwoInterfaces)
        Dim Pick As Func(Of Boolean, Action(Of Form)) = Function(alone) Sub(f)
                                                                          DirectCast(f, frmSelPrnt).optTDInfo.Checked = Not alone
                                                                          DirectCast(f, frmSelPrnt).cmdAccept.PerformClick()
                                                                      End Sub
        Using Window As Form = DirectCast(Activator.CreateInstance(curve), Form)
            Dim Print As Button = DirectCast(Window.Controls.Find("cmdPrint", True).Single, Button)
            Dim Document As Printing.PrintDocument = If(TypeOf Window Is frmReflectTD, DirectCast(Window, frmReflectTD).PrintDoc, DirectCast(Window, frmRefractTD).PrintDoc)
            Window.Show()
            Using Boxes As New Modals(Sub(f) DirectCast(f, frmSelPrnt).cmdCancel.PerformClick())
                Print.PerformClick()
                Assert.Single(Boxes.Seen)
            End Using
            Assert.Equal(0, ChkErr)

            ' The curve alone asks for the axis lengths first; cancelling them stops the print.
            Using Boxes As New Modals(Pick(True), Sub(f) DirectCast(f, frmAxesDim).cmdCancel.PerformClick())
                Print.PerformClick()
                Assert.Equal(2, Boxes.Seen.Count)
                Assert.StartsWith("Select X and Y Axes Dimensions", Boxes.Seen(1))
            End Using
            Assert.True(PrntTDOnly)
            Assert.Equal(0, ChkErr)

            ' With the model information the axes are fixed, and the printer is asked for next; the
            ' print takes the dialog's choices.
            Using Boxes As New Modals(Pick(False), TwoCopies(Document))
                Print.PerformClick()
                Assert.Equal(2, Boxes.Seen.Count)
            End Using
            Assert.False(PrntTDOnly)
            Assert.Equal({4.75F, 3.25F}, {xAxisIn, yAxisIn})
            Assert.Equal(2, Document.PrinterSettings.Copies)
        End Using
    End Sub

End Class
