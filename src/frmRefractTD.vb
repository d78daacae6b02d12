''' <summary>
''' Draws a refraction time-distance plot for the current project. The Paint handler draws both time
''' axes and the distance axis straight onto the form around picTD, then draws the travel-time
''' branches, the geophone first arrivals and the critical and intercept guide lines into a fresh
''' bitmap in picTD, and last a layer colour legend. The order matters: DrawTimeAxis and
''' DrawDistanceAxis set the shared MaxTime, TimeScale, TimeTicks, MaxDist and DistScale that
''' PlotTDgraf scales by, and PlotTDgraf runs CrossOver to fill the Slope, Intercept, Tcrit, Xcross
''' and Tcross arrays. Printing goes from cmdPrint_Click through the PrintPage handler to
''' PrntTDgraf, which redraws the same graph in inches from those fields as the last paint left
''' them. A right click in picTD looks up the geophone under the cursor from the pixel positions
''' PlotTDgraf stored in GeoXY.
''' </summary>
Public Class frmRefractTD
    Inherits System.Windows.Forms.Form

    'Declare module level variables
    Dim MaxTime As Single
    ''' <summary>
    ''' Scale state shared between passes: DrawTimeAxis sets MaxTime, TimeScale (ms per tick) and
    ''' TimeTicks, and DrawDistanceAxis sets MaxDist and DistScale (distance per tick); both the
    ''' screen plot and the printout map values with them.
    ''' </summary>
    Dim MaxDist As Single
    Dim TimeScale As Single
    Dim TimeTicks As Integer
    Dim DistScale As Single
    ''' <summary>
    ''' Filled by CrossOver and used from index 1: Slope per layer, Intercept and Tcrit per
    ''' interface in ms, and Xcross and Tcross per layer as the break points of the first-arrival
    ''' polyline, whose last entry is the last geophone.
    ''' </summary>
    Dim Slope() As Single
    Dim Intercept() As Single
    Dim Xcrit() As Single
    Dim Tcrit() As Single
    Dim Xcross() As Single
    Dim Tcross() As Single
    ''' <summary>
    ''' Pixel centre of each geophone marker in picTD client coordinates, with (n,1) holding x and
    ''' (n,2) holding y; PlotTDgraf writes it and the right-click lookup reads it.
    ''' </summary>
    Dim GeoXY(,) As Single
    ''' <summary>
    ''' Loop counters shared by most methods of the form; PrntTDgraf declares its own i instead.
    ''' </summary>
    Dim i As Integer
    Dim j As Integer
    ''' <summary>
    ''' Axis titles set while drawing the screen axes; PrntTDgraf reuses xTitle, so the printed
    ''' distance units follow the last paint.
    ''' </summary>
    Dim xTitle As String
    Dim yTitle As String
    ''' <summary>
    ''' Layer colours indexed by layer number minus one, so layer 1 is red; the eleven entries serve
    ''' layer numbers 1 to 11 for branch lines, geophone markers and the legend.
    ''' </summary>
    Dim PltColors As Color() = New Color() {Color.Red, Color.DarkGreen, _
                                            Color.DarkBlue, Color.Magenta, _
                                            Color.Brown, Color.DarkGray, _
                                            Color.DarkCyan, Color.Maroon, _
                                            Color.BlueViolet, Color.DarkKhaki, _
                                            Color.Black}

    Private Sub frmRefractTD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' After an accepted velocity inversion no refraction times were computed, so nothing is
        ' plotted: setting DialogResult ends the dialog before it is shown.
        If Project.NoRefract Then
            MessageBox.Show("VELOCITY INVERSION; REFRACTION times have not been computed for this model, so a refraction time-distance curve can not be plotted.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        Me.Text = "Refraction Time-Distance Curve: " & Project.Title
        ' The first three info panels each get a quarter of the status strip's width and
        ' panLayerNum takes what remains of the client width; all four sit side by side just above
        ' panGeoStatus.
        panGeoNum.Width = Me.panGeoStatus.Width / 4
        panOffset.Width = Me.panGeoNum.Width
        panArrTime.Width = Me.panGeoNum.Width
        panLayerNum.Width = Me.ClientSize.Width - (Me.panGeoNum.Width + Me.panOffset.Width + _
                                               Me.panArrTime.Width)
        Me.panGeoNum.Left = 0
        Me.panOffset.Left = Me.panGeoNum.Width
        Me.panArrTime.Left = Me.panGeoNum.Width * 2
        Me.panLayerNum.Left = Me.panGeoNum.Width * 3
        Me.panGeoNum.Top = Me.panGeoStatus.Top - Me.panGeoNum.Height
        Me.panOffset.Top = Me.panGeoNum.Top
        Me.panArrTime.Top = Me.panGeoNum.Top
        Me.panLayerNum.Top = Me.panGeoNum.Top
        Me.panGeoStatus.Text = "Use cross-hair to locate geophone position; " & _
        "click the RIGHT mouse button for information"
        Me.lblStatus.Left = (Me.panGeoStatus.Width - Me.lblStatus.Width) / 2

    End Sub

    Private Sub frmRefractTD_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs on every repaint. The axes are drawn first because they set MaxTime and MaxDist,
        ' which PlotTDgraf divides by. Any exception is reported and the form is left partly
        ' drawn.
        Try
            DrawTimeAxis()
            DrawDistanceAxis()
            PlotTDgraf()
            DrawLegend()
        Catch ex As Exception
            MessageBox.Show("Plot operation failed!  Form incomplete." & ControlChars.CrLf & ex.Message, _
                            "Plotting Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' A flag left set by an earlier step, such as a failed save, must not stop this print.
            ChkErr = 0
            ' ChkErr is the shared signal from the selection dialogs: any nonzero value after a
            ' dialog closes ends printing and is reset, so the next attempt starts at 0.
            Dim frmSelPrnt As New frmSelPrnt
            frmSelPrnt.ShowDialog()
            If ChkErr <> 0 Then
                ChkErr = 0
                Exit Sub
            End If

            Dim Result As DialogResult

            ' PrntTDOnly picks a graph-only printout, with frame size from frmAxesDim and a page
            ' setup step; otherwise the frame is a fixed 4.75 by 3.25 inches.
            If PrntTDOnly Then
                Dim frmAxesDim As New frmAxesDim
                frmAxesDim.ShowDialog()
                If ChkErr <> 0 Then
                    ChkErr = 0
                    Exit Sub
                End If

                PageSetupDialog.PageSettings = PrintDoc.DefaultPageSettings
                Result = PageSetupDialog.ShowDialog()

                ' A result other than OK or Cancel falls through with the page settings unchanged.
                If Result = DialogResult.OK Then
                    PrintDoc.DefaultPageSettings = PageSetupDialog.PageSettings
                ElseIf Result = DialogResult.Cancel Then
                    Exit Sub
                End If

                ' A frame wider than 5.5 in on a portrait page prints only if the user answers
                ' Yes.
                If xAxisIn > 5.5 And Not PrintDoc.DefaultPageSettings.Landscape Then
                    If MessageBox.Show("You have selected a distance axis dimension that " & _
                                       "will NOT fit on the printed page in the portrait " & _
                                       "orientation.  A better selection would be landscape." & _
                                       "  Do you wish to continue?", "Warning", _
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = _
                                       DialogResult.No Then
                        Exit Sub
                    End If
                End If
            Else
                xAxisIn = 4.75  'Set to inches
                yAxisIn = 3.25  'Set to inches
            End If


            ' A fresh PrinterSettings opens the dialog on the system default printer rather than
            ' on an earlier choice.
            PrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings

            Result = PrintDialog.ShowDialog()
            If Result = Windows.Forms.DialogResult.OK Then
                ' The document prints on the printer and with the options picked in the dialog.
                PrintDoc.PrinterSettings = PrintDialog.PrinterSettings
                PrintDoc.Print()
            ElseIf Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Print operation failed!" & ControlChars.CrLf & ex.Message, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub picTD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTD.MouseDown
        Dim iBuffer As Integer = 3
        ' Only the right button reacts; the four info panels become visible on the first right
        ' click and stay visible.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.panGeoNum.Visible = True
            Me.panOffset.Visible = True
            Me.panArrTime.Visible = True
            Me.panLayerNum.Visible = True
            Me.lblGeoNum.Visible = True
            Me.lblOffset.Visible = True
            Me.lblArrTime.Visible = True
            Me.lblLayerNum.Visible = True

            ' A geophone matches when the click lies within iBuffer (3 px) of its stored marker
            ' centre in both x and y, a 7 by 7 px square. The first match in geophone order fills
            ' the labels; with no match the labels keep their previous text. GeoXY must already
            ' hold positions from PlotTDgraf.
            For i = 1 To MAXPHONES
                If e.X >= (GeoXY(i, 1) - iBuffer) And e.X <= (GeoXY(i, 1) + iBuffer) And _
                   e.Y >= (GeoXY(i, 2) - iBuffer) And e.Y <= (GeoXY(i, 2) + iBuffer) Then
                    Me.lblGeoNum.Text = "  Geophone Number: " & i.ToString
                    Me.lblOffset.Text = "  Offset: " & _
                                        Project.GeoSpacing(i).ToString("##,##0.0") & Dlbl
                    Me.lblArrTime.Text = "  Arrival Time: " & _
                                        Project.FirstArrivals(i).ToString("#,##0.0") & " msec"
                    Me.lblLayerNum.Text = "  Assigned Layer Number: " & _
                                         Project.GeoLayNum(i).ToString
                    Exit For
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Works from Project.Vel and Project.Thick for layers numbered downward from 1. Each formula
    ''' needs the deeper layer faster than every layer above it; otherwise Math.Sqrt gets a negative
    ''' argument and returns NaN. Load leaves the form when Project.NoRefract is set.
    ''' </summary>
    Private Sub CrossOver()
        'Computes the critical point, the intercept point, and the crossover
        'point

        Dim nLayers As Integer = Project.Layers
        Dim nInterfaces As Integer = nLayers - 1

        ' Arrays are sized so index 1 is the first layer or interface; index 0 is not used.
        ReDim Slope(nLayers), Intercept(nInterfaces), Xcross(nLayers), Tcross(nLayers), _
        Tcrit(nInterfaces)

        Dim Vn1, Term2, Term3 As Single
        Dim Vj, Thk, V1 As Single
        Dim Ditr As Single

        ' Slowness of each layer in time per distance unit; only Slope(1) is read later, for the
        ' first crossover time.
        For i = 1 To nLayers
            Slope(i) = 1 / Project.Vel(i)
        Next i

        ' Intercept time of the head wave along the top of layer i+1: the sum over the layers
        ' above of 2·h·sqrt(Vn²−Vj²)/(Vn·Vj). Example with h1 = 10, V1 = 1000, V2 = 2000:
        ' 20·1732.05/2,000,000 = 0.01732 s, stored times 1000 as 17.32 ms.
        For i = 1 To nInterfaces
            Vn1 = Project.Vel(i + 1)
            Ditr = 0
            For j = 1 To i
                Vj = Project.Vel(j)
                Thk = Project.Thick(j)
                Ditr = Ditr + ((2 * Thk * Math.Sqrt(Vn1 * Vn1 - Vj * Vj)) / (Vn1 * Vj))
            Next j
            Intercept(i) = Ditr * 1000
        Next i
        Dim TimA As Single
        TimA = 0
        ' Time at the critical distance of interface i, the two slant legs alone: the sum of
        ' 2h/(Vj·cosθ) with cosθ = sqrt(1−(Vj/Vn)²). Same example: 20/(1000·0.866) = 0.02309 s, or
        ' 23.09 ms, which equals the 17.32 ms intercept plus a critical distance of 11.55 over
        ' 2000.
        For i = 1 To nInterfaces
            Vn1 = Project.Vel(i + 1)

            TimA = 0
            For j = 1 To i
                Vj = Project.Vel(j)
                Thk = Project.Thick(j)
                TimA = TimA + ((2 * Thk) / (Vj * Math.Sqrt(1 - (Vj / Vn1 * (Vj / Vn1)))))
            Next j

            Tcrit(i) = TimA * 1000  'convert to msec
        Next i

        'Begin loop to calculate the crossover point for each layer
        For i = 1 To nInterfaces
            ' The first crossover, where the direct wave meets the layer-2 head wave, is
            ' 2h·sqrt((V2+V1)/(V2−V1)); the example gives 20·sqrt(3) = 34.64.
            If i = 1 Then
                Thk = Project.Thick(i)
                Vj = Project.Vel(i)
                Vn1 = Project.Vel(i + 1)
                Xcross(i) = 2 * Thk * Math.Sqrt((Vn1 + Vj) / (Vn1 - Vj))
            Else
                Term2 = 0
                Vn1 = Project.Vel(i + 1)
                Vj = Project.Vel(i - 1)
                V1 = Project.Vel(i)
                ' Term3 depends only on the velocities either side of interface i. V1 stays the
                ' velocity of layer i through the sum over the overlying layers, since the crossover
                ' is where the head waves of layers i and i+1 meet.
                Term3 = 2 * Math.Sqrt((Vn1 + V1) / (Vn1 - V1))
                ' For deeper interfaces each layer above i adds a thickness-weighted correction to
                ' Term2, and Xcross(i) comes out as Term3 times the sum of h_i and Term2.
                For j = 2 To i
                    Thk = Project.Thick(j - 1)
                    Vj = Project.Vel(j - 1)
                    Term2 = Term2 + ((Thk * (V1 * Math.Sqrt((Vn1 * Vn1) - (Vj * Vj)) - _
                                    Vn1 * (Math.Sqrt((V1 * V1) - (Vj * Vj))))) / _
                                    (Vj * Math.Sqrt((Vn1 * Vn1) - (V1 * V1))))
                Next j
                Thk = Project.Thick(i)
                Xcross(i) = (Thk * Term3) + (Term3 * Term2)
            End If
        Next i
        ' Crossover times come from the branch that takes over there. For interface 1 this is the
        ' direct wave: 34.64 × (1/1000) × 1000 = 34.64 ms, the same as 17.32 + 34.64/2000 in ms on
        ' the head wave. Deeper interfaces use the layer i+1 head wave, Xcross/Vn plus the same
        ' sum as Intercept(i).
        Tcross(1) = Xcross(1) * Slope(1) * 1000
        For i = 2 To nInterfaces
            Term2 = 0
            Vn1 = Project.Vel(i + 1)
            Term3 = Xcross(i) / Vn1
            For j = 1 To i
                Vj = Project.Vel(j)
                Thk = Project.Thick(j)
                Term2 = Term2 + ((2 * Thk * Math.Sqrt(Vn1 * Vn1 - Vj * Vj)) / (Vn1 * Vj))
            Next j
            Tcross(i) = Term3 + Term2
            Tcross(i) = Tcross(i) * 1000
        Next i

        ' The last break point is the last geophone's offset and first arrival, so the polyline
        ' ends at the far end of the spread; DrawDistanceAxis takes MaxDist from the same offset.
        Xcross(nLayers) = Project.GeoSpacing(MAXPHONES)

        Tcross(nLayers) = Project.FirstArrivals(MAXPHONES)
    End Sub

    ''' <summary>
    ''' Draws into a new bitmap in picTD. Values map to pixels as x = width·offset/MaxDist and y =
    ''' height − height·time/MaxTime, since pixel y grows downward; with width 400 and MaxDist 100,
    ''' an offset of 34.64 lands at x ≈ 138.6. The axis routines must already have set MaxTime and
    ''' MaxDist.
    ''' </summary>
    Private Sub PlotTDgraf()
        Dim Layer As Integer
        Dim g As Graphics = GetGraphicsObject()
        ' CrossOver runs before the loops below, since it also uses the shared counter i.
        CrossOver()

        Dim GeoSize As New Size(6, 6)

        ReDim GeoXY(MAXPHONES, 2)
        Dim yOrigin As Single = picTD.ClientSize.Height
        Dim pX As Single = 0
        Dim pY As Single = yOrigin
        Dim pX1, pY1 As Single

        ' Polyline from the origin through each crossover point, with segment i in layer i's
        ' colour. A point past the right edge is skipped and the next segment starts from the last
        ' point kept; the final point sits at exactly MaxDist, so it lands on the right edge.
        For i = 1 To Project.Layers
            Dim xTmp As Single = picTD.ClientSize.Width * (Xcross(i) / MaxDist)
            If xTmp <= picTD.ClientSize.Width Then
                pX1 = picTD.ClientSize.Width * (Xcross(i) / MaxDist)
                pY1 = yOrigin - (picTD.ClientSize.Height * (Tcross(i) / MaxTime))
                g.DrawLine(New Pen(PltColors(i - 1), 2), pX, pY, pX1, pY1)
                pX = pX1
                pY = pY1
            End If
        Next i
        ' Each geophone gets a 6 by 6 px square centred on its arrival (corner offset 3), coloured
        ' by its layer from GeoLayNum; the centre goes into GeoXY for the right-click lookup.
        For i = 1 To MAXPHONES
            pX = picTD.ClientSize.Width * (Project.GeoSpacing(i) / MaxDist)
            pY = yOrigin - (picTD.ClientSize.Height * (Project.FirstArrivals(i) / MaxTime))
            GeoXY(i, 1) = pX
            GeoXY(i, 2) = pY
            Dim p1 As New Point(pX - 3, pY - 3)
            Layer = Project.GeoLayNum(i)
            g.FillRectangle(New SolidBrush(PltColors(Layer - 1)), New Rectangle(p1, GeoSize))
        Next i
        Dim PenDash As New Pen(Color.Gray, 1)
        Dim PenCros As New Pen(Color.Blue, 1)

        PenCros.DashStyle = Drawing2D.DashStyle.Dash
        PenDash.DashStyle = Drawing2D.DashStyle.Dash

        Dim fnt As Font
        Dim strSize As SizeF
        Dim StrX, StrY As Integer

        ' For each interface whose crossover is on the plot, a gray dashed line runs from the
        ' intercept time on the time axis to the critical point (Project.CritDist(i+1), Tcrit(i)),
        ' and a blue dashed line runs from there to the crossover point.
        For i = 1 To Project.Layers - 1
            If picTD.ClientSize.Width * (Xcross(i) / MaxDist) <= _
            picTD.ClientSize.Width Then
                pX = 0
                pY = yOrigin - (picTD.ClientSize.Height * (Intercept(i) / MaxTime))
                pX1 = picTD.ClientSize.Width * (Project.CritDist(i + 1) / MaxDist)
                pY1 = yOrigin - (picTD.ClientSize.Height * (Tcrit(i) / MaxTime))
                g.DrawLine(PenDash, pX, pY, pX1, pY1)
                pX = picTD.ClientSize.Width * (Xcross(i) / MaxDist)
                pY = yOrigin - (picTD.ClientSize.Height * (Tcross(i) / MaxTime))
                g.DrawLine(PenCros, pX1, pY1, pX, pY)
            End If
        Next i

        ' Key for the two dashed styles, at 60 to 70 percent of the width and 15 and 10 percent of
        ' the height above the bottom.
        fnt = New Font("Arial", 8, FontStyle.Regular)
        pX = picTD.ClientSize.Width * 0.6
        pY = yOrigin - (picTD.ClientSize.Height * 0.15)
        pX1 = picTD.ClientSize.Width * 0.7
        g.DrawLine(PenCros, pX, pY, pX1, pY)
        StrX = pX1 + 6
        strSize = g.MeasureString("Critical Distance", fnt)
        StrY = pY - (strSize.Height / 2)
        g.DrawString("Critical Distance", fnt, New SolidBrush(Color.Black), StrX, StrY)
        pX = picTD.ClientSize.Width * 0.6
        pY = yOrigin - (picTD.ClientSize.Height * 0.1)
        pX1 = picTD.ClientSize.Width * 0.7
        g.DrawLine(PenDash, pX, pY, pX1, pY)
        StrX = pX1 + 6
        strSize = g.MeasureString("Intercept Time", fnt)
        StrY = pY - (strSize.Height / 2)
        g.DrawString("Intercept Time", fnt, New SolidBrush(Color.Black), StrX, StrY)

        ' The Graphics object and pens are released; the bitmap stays on as picTD.Image.
        g.Dispose()
        PenDash.Dispose()
        PenCros.Dispose()
        fnt.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the largest first arrival rounded down to a multiple of 10 ms, raised by one 10 ms
    ''' step when that is below the last geophone's arrival. Example: a largest arrival of 147.3 ms
    ''' at the last geophone gives Int(14.73)·10 = 140, then 150. DrawTimeAxis widens the result to
    ''' whole ticks.
    ''' </summary>
    Private Function GetMaxTime() As Single
        Dim TmpDt As Single = 0
        For i = 1 To MAXPHONES
            If TmpDt < Project.FirstArrivals(i) Then
                TmpDt = Project.FirstArrivals(i)
            End If
        Next i
        TmpDt = Int(TmpDt / 10) * 10
        If TmpDt < Project.FirstArrivals(MAXPHONES) Then
            TmpDt = TmpDt + 10
        End If
        GetMaxTime = TmpDt
    End Function

    ''' <summary>
    ''' Draws the distance axis on the form just under picTD and sets MaxDist and DistScale. The
    ''' axis spans picTD's client width with nTicMarks+1 ticks labelled i·DistScale; a last offset
    ''' of 230 gives DistScale 23 and labels 0.0, 23.0 up to 230.0.
    ''' </summary>
    Private Sub DrawDistanceAxis()
        Dim nTicMarks As Integer = 10 'Number of axis subdivisions (maximum)
        Dim TicLen As Integer = 6 'No. of px for short tick marks
        Dim pen As New Pen(Color.Black, 1)
        Dim g As Graphics = Me.CreateGraphics
        Dim strDist As String
        Dim fntAxis As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim fntTitles As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        ' Units "E" gives a feet title; any other value gives metres.
        If Project.Units = "E" Then
            xTitle = "Distance (ft)"
        Else
            xTitle = "Distance (m)"
        End If


        ' ax0 skips half the border so the axis starts over the first client pixel; ay0 lies
        ' TicLen/2 below picTD's outer bottom edge.
        Dim ax0 As Single = picTD.Left + (picTD.Width - picTD.ClientSize.Width) / 2
        Dim ay0 As Single = picTD.Top + picTD.Height + (TicLen / 2)
        g.DrawLine(pen, ax0, ay0, _
                            ax0 + picTD.ClientSize.Width, ay0)

        MaxDist = Project.GeoSpacing(MAXPHONES)
        DistScale = MaxDist / nTicMarks
        Dim axwd As Single = picTD.ClientSize.Width / nTicMarks
        Dim ax As Single

        For i = 0 To nTicMarks
            ax = ax0 + i * axwd
            g.DrawLine(pen, ax, ay0, ax, _
                            ay0 + TicLen)
            strDist = Format(i * DistScale, "###0.0")
            Dim ssize As SizeF = g.MeasureString(strDist, fntAxis)
            Dim tx As Integer = ax - (ssize.Width / 2)
            Dim ty As Integer = ay0 + TicLen + (ssize.Height * 0.25)
            g.DrawString(strDist, fntAxis, New SolidBrush(Color.Black), tx, ty)
        Next i
        ' The title is centred under the client width, two text heights below the axis line.
        Dim tx2, ty2 As Integer
        Dim ssize2 As SizeF = g.MeasureString(xTitle, fntTitles)
        tx2 = ax0 + ((picTD.ClientSize.Width - ssize2.Width) / 2)
        ty2 = ay0 + (2 * ssize2.Height)
        g.DrawString(xTitle, fntTitles, New SolidBrush(Color.Black), tx2, ty2)
        pen.Dispose()
        g.Dispose()
        fntAxis.Dispose()
        fntTitles.Dispose()
    End Sub

    ''' <summary>
    ''' Draws matching time axes on the form on both sides of picTD and sets MaxTime, TimeScale and
    ''' TimeTicks, which the screen plot and the printout both scale by.
    ''' </summary>
    Private Sub DrawTimeAxis()
        Dim pen As New Pen(Color.Black, 1)
        Dim g As Graphics = Me.CreateGraphics
        Dim strTime As String
        Dim fntAxis As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim fntTitles As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim TicLen As Integer = 6 'No. of px for short tick marks

        MaxTime = GetMaxTime()
        ' Each branch picks a tick step and makes MaxTime a whole number of steps plus one spare.
        ' For example, 150 gives step 20, Int(7.5)+1 = 8 ticks and MaxTime 160; an exact 140 also
        ' gives 160. At 10 or below, MaxTime is kept and each millisecond gets a tick.
        If MaxTime <= 10 Then
            TimeScale = 1
            TimeTicks = Int(MaxTime / TimeScale)
        ElseIf MaxTime > 10 And MaxTime <= 100 Then
            TimeScale = 10
            TimeTicks = Int(MaxTime / TimeScale) + 1
            MaxTime = TimeTicks * TimeScale
        ElseIf MaxTime > 100 And MaxTime <= 200 Then
            TimeScale = 20
            TimeTicks = Int(MaxTime / TimeScale) + 1
            MaxTime = TimeTicks * TimeScale
        ElseIf MaxTime > 200 And MaxTime <= 500 Then
            TimeScale = 50
            TimeTicks = Int(MaxTime / TimeScale) + 1
            MaxTime = TimeTicks * TimeScale
        ElseIf MaxTime > 500 And MaxTime <= 1000 Then
            TimeScale = 100
            TimeTicks = Int(MaxTime / TimeScale) + 1
            MaxTime = TimeTicks * TimeScale
        ElseIf MaxTime > 1000 And MaxTime <= 2000 Then
            TimeScale = 200
            TimeTicks = Int(MaxTime / TimeScale) + 1
            MaxTime = TimeTicks * TimeScale
        ElseIf MaxTime > 2000 Then
            TimeScale = 500
            TimeTicks = Int(MaxTime / TimeScale) + 1
            MaxTime = TimeTicks * TimeScale
        End If

        ' ay0 is the bottom of picTD's client area in form coordinates. The left axis sits
        ' TicLen/2 left of picTD, the right one TicLen/2 right of its outer edge, and both run up
        ' the client height.
        Dim ax0 As Single = picTD.Left - (TicLen / 2)
        Dim ay0 As Single = picTD.Top + picTD.Height - _
                            ((picTD.Height - picTD.ClientSize.Height) / 2)
        g.DrawLine(pen, ax0, ay0, ax0, _
                            ay0 - picTD.ClientSize.Height)
        Dim ax1 As Single = ax0 + picTD.Width + TicLen
        Dim ay1 As Single = ay0
        g.DrawLine(pen, ax1, ay1, ax1, ay1 - picTD.ClientSize.Height)
        ' The client height splits into TimeTicks steps; above 10 ms, MaxTime equals
        ' TimeTicks·TimeScale, so tick i at TimeScale·i ms lines up with the plotted points.
        Dim ayht As Single = picTD.ClientSize.Height / TimeTicks
        Dim ssize As SizeF

        ' Each tick is labelled outward on both sides: right-aligned against the left axis and
        ' left-aligned against the right axis.
        For i = 0 To TimeTicks
            strTime = Format(TimeScale * i, "###0.0")
            ax0 = picTD.Left - (TicLen / 2)
            ay0 = picTD.Top + picTD.Height - _
                  ((picTD.Height - picTD.ClientSize.Height) / 2)
            ay0 = ay0 - (i * ayht)
            g.DrawLine(pen, ax0, ay0, ax0 - TicLen, ay0)
            ssize = g.MeasureString(strTime, fntAxis)
            Dim tx As Integer = ax0 - ssize.Width - (TicLen * 1.5)
            Dim ty As Integer = ay0 - (ssize.Height / 2)
            g.DrawString(strTime, fntAxis, New SolidBrush(Color.Black), tx, ty)
            ax1 = ax0 + picTD.Width + TicLen
            ay1 = picTD.Top + picTD.Height - _
                  ((picTD.Height - picTD.ClientSize.Height) / 2)
            ay1 = ay1 - (i * ayht)
            g.DrawLine(pen, ax1, ay1, ax1 + TicLen, ay1)
            tx = ax1 + TicLen
            ty = ay1 - (ssize.Height / 2)
            g.DrawString(strTime, fntAxis, New SolidBrush(Color.Black), tx, ty)
        Next i

        yTitle = "Time (ms)"
        Dim tx2, ty2 As Integer
        Dim LabelWidth As Integer = ssize.Width
        ' LabelWidth is the width of the last, topmost tick label. Rotating 270° makes the title
        ' read bottom to top, so its anchor goes half the string length below the centre.
        tx2 = ax0 - TicLen - (LabelWidth * 1.5) - ssize.Height
        ssize = g.MeasureString(yTitle, fntTitles)
        ty2 = picTD.Top + ((picTD.Height + ssize.Width) / 2)
        g.TranslateTransform(tx2, ty2)
        g.RotateTransform(270)
        g.DrawString(yTitle, fntTitles, New SolidBrush(Color.Black), 0, 0)
        tx2 = ax0 + picTD.Width + TicLen + (1.5 * LabelWidth) + ssize.Height
        ty2 = picTD.Top + ((picTD.Height - ssize.Width) / 2)
        g.ResetTransform()
        g.TranslateTransform(tx2, ty2)
        g.RotateTransform(90)
        g.DrawString(yTitle, fntTitles, New SolidBrush(Color.Black), 0, 0)
        g.ResetTransform()
        g.Dispose()
        fntAxis.Dispose()
        fntTitles.Dispose()
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the graph on one page in inches, since PageUnit is Inch, reusing MaxTime, TimeTicks,
    ''' TimeScale, MaxDist, DistScale, xTitle and the CrossOver arrays from the last screen paint.
    ''' The frame size is xAxisIn by yAxisIn as set in cmdPrint_Click.
    ''' </summary>
    Private Sub PrntTDgraf(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim fBig As New Font("Arial", 14, FontStyle.Bold)
        Dim fMed As New Font("Arial", 12, FontStyle.Bold)
        Dim fTiny As New Font("Arial", 10, FontStyle.Bold)

        Dim TicLen As Single = 0.05  'axis dash length

        Dim pen0 As New Pen(Color.Black, 0.01)
        Dim pen1 As New Pen(Color.Gray, 0.015)
        Dim pen2 As New Pen(Color.Blue, 0.015)

        e.Graphics.PageUnit = GraphicsUnit.Inch

        Dim LMarg As Single = 1, TMarg As Single = 1
        Dim RMarg As Single = 1, BMarg As Single = 1
        Dim pw, ph As Single

        ' PaperSize is in hundredths of an inch, and landscape swaps width and height; Letter in
        ' portrait, 850 by 1100, leaves 6.5 by 9 in inside the 1 in margins.
        If PrintDoc.DefaultPageSettings.Landscape = False Then
            Dim ptemp As System.Drawing.Printing.PaperSize
            ptemp = PrintDoc.DefaultPageSettings.PaperSize
            pw = (ptemp.Width / 100) - LMarg - RMarg
            ph = (ptemp.Height / 100) - TMarg - BMarg
        ElseIf PrintDoc.DefaultPageSettings.Landscape = True Then
            Dim ptemp As System.Drawing.Printing.PaperSize
            ptemp = PrintDoc.DefaultPageSettings.PaperSize
            pw = (ptemp.Height / 100) - LMarg - RMarg
            ph = (ptemp.Width / 100) - TMarg - BMarg
            ' Landscape also sets PrntTDOnly, so the information box at the end is skipped and the
            ' flag stays set for later prints.
            PrntTDOnly = True
        End If

        Dim ttl As String = "Refraction Time-Distance Curve"
        Dim sz As SizeF = PrintedSize(e.Graphics, ttl, fBig)
        Dim px As Single = LMarg + ((pw - sz.Width) / 2)
        Dim py As Single = TMarg
        PrintString(e.Graphics, ttl, fBig, Brushes.Black, px, py)

        ' The frame is centred across the printable width and starts two title heights below the
        ' top margin.
        px = LMarg + ((pw - xAxisIn) / 2)
        py = TMarg + (sz.Height * 2)

        e.Graphics.DrawRectangle(pen0, px, py, xAxisIn, yAxisIn)

        Dim nTicMarks As Integer = 10
        Dim t As Integer
        Dim tx, ty, tx1, ty1, ytk, xtk As Single
        Dim strTime As String
        tx = px
        ty = py + yAxisIn
        ' The tick count is the screen's, spread over yAxisIn; tx and ty keep the frame's
        ' bottom-left corner for all the drawing below.
        ytk = yAxisIn / TimeTicks

        For t = 0 To TimeTicks
            strTime = Format(TimeScale * t, "###0.0")
            px = tx
            py = ty - (t * ytk)
            e.Graphics.DrawLine(pen0, px, py, px - TicLen, py)
            sz = PrintedSize(e.Graphics, strTime, fTiny)
            tx1 = px - sz.Width - TicLen
            ty1 = py - (sz.Height / 2)
            PrintString(e.Graphics, strTime, fTiny, New SolidBrush(Color.Black), tx1, ty1)
            px = tx + xAxisIn
            py = ty - (t * ytk)
            e.Graphics.DrawLine(pen0, px, py, px + TicLen, py)
            sz = PrintedSize(e.Graphics, strTime, fTiny)
            tx1 = px + TicLen
            ty1 = py - (sz.Height / 2)
            PrintString(e.Graphics, strTime, fTiny, New SolidBrush(Color.Black), tx1, ty1)
        Next t

        ' LabelWidth comes from the last, topmost tick label; the titles go outside the labels,
        ' rotated 270° on the left and 90° on the right.
        Dim LabelWidth As Single = sz.Width
        sz = PrintedSize(e.Graphics, "Time (ms)", fMed)
        tx1 = tx - (2 * TicLen) - LabelWidth - sz.Height
        ty1 = ty - ((yAxisIn - sz.Width) / 2)
        e.Graphics.TranslateTransform(tx1, ty1)
        e.Graphics.RotateTransform(270)
        PrintString(e.Graphics, "Time (ms)", fMed, New SolidBrush(Color.Black), 0, 0)
        tx1 = tx + xAxisIn + (2 * TicLen) + LabelWidth + sz.Height
        ty1 = ty - ((yAxisIn + sz.Width) / 2)
        e.Graphics.ResetTransform()
        e.Graphics.TranslateTransform(tx1, ty1)
        e.Graphics.RotateTransform(90)
        PrintString(e.Graphics, "Time (ms)", fMed, New SolidBrush(Color.Black), 0, 0)
        e.Graphics.ResetTransform()

        nTicMarks = 10
        Dim d As Integer
        xtk = xAxisIn / nTicMarks
        py = ty
        ' Ten distance ticks across xAxisIn, labelled with the screen's DistScale.
        For d = 0 To nTicMarks
            px = tx + (d * xtk)
            e.Graphics.DrawLine(pen0, px, py, px, py + TicLen)
            strTime = Format(d * DistScale, "###0.0")
            sz = PrintedSize(e.Graphics, strTime, fTiny)
            tx1 = px - (sz.Width / 2)
            ty1 = ty + TicLen + (sz.Height * 0.25)
            PrintString(e.Graphics, strTime, fTiny, New SolidBrush(Color.Black), tx1, ty1)
        Next d
        sz = PrintedSize(e.Graphics, xTitle, fMed)
        tx1 = tx + ((xAxisIn - sz.Width) / 2)
        ty1 = ty + (1.5 * sz.Height)
        PrintString(e.Graphics, xTitle, fMed, New SolidBrush(Color.Black), tx1, ty1)

        Dim GeoWidth As Single = 0.05
        Dim GeoHeight As Single = 0.05
        Dim Offset As Single = 0.025
        Dim GeoX, GeoY, x0, y0, x1, y1 As Single
        Dim i As Integer

        x0 = tx
        y0 = ty

        ' The branch polyline as on screen, scaled into the frame; points past the right edge are
        ' skipped and drawing resumes from the last point kept.
        For i = 1 To Project.Layers
            If tx + (xAxisIn * (Xcross(i) / MaxDist)) <= tx + xAxisIn Then
                x1 = tx + (xAxisIn * (Xcross(i) / MaxDist))
                y1 = ty - (yAxisIn * (Tcross(i) / MaxTime))
                If x1 > tx + xAxisIn Then
                    x1 = tx + xAxisIn
                    y1 = ty - (yAxisIn * (Project.FirstArrivals(MAXPHONES) / MaxTime))
                End If
                e.Graphics.DrawLine(New Pen(PltColors(i - 1), 0.02), x0, y0, x1, y1)
                x0 = x1
                y0 = y1
            End If
        Next i

        Dim Layer As Integer

        ' Geophone squares 0.05 in wide, centred by the 0.025 in offset and coloured by assigned
        ' layer.
        For i = 1 To MAXPHONES
            x0 = tx + (xAxisIn * (Project.GeoSpacing(i) / MaxDist))
            y0 = ty - (yAxisIn * (Project.FirstArrivals(i) / MaxTime))
            GeoX = x0 - Offset
            GeoY = y0 - Offset
            Layer = Project.GeoLayNum(i)
            e.Graphics.FillRectangle(New SolidBrush(PltColors(Layer - 1)), GeoX, GeoY, GeoWidth, _
                                     GeoHeight)
        Next i
        pen2.DashStyle = Drawing2D.DashStyle.Dash
        pen1.DashStyle = Drawing2D.DashStyle.Dot
        ' Guide lines as on screen but with a blue dash from intercept to critical point and a
        ' gray dot from critical point to crossover; this loop stops at the first crossover past
        ' the right edge.
        For i = 1 To Project.Layers - 1
            If tx + (xAxisIn * (Xcross(i) / MaxDist)) > tx + xAxisIn Then
                Exit For
            End If
            x0 = tx
            y0 = ty - (yAxisIn * (Intercept(i) / MaxTime))
            x1 = tx + (xAxisIn * (Project.CritDist(i + 1) / MaxDist))
            y1 = ty - (yAxisIn * (Tcrit(i) / MaxTime))
            e.Graphics.DrawLine(pen2, x0, y0, x1, y1)
            x0 = tx + (xAxisIn * (Xcross(i) / MaxDist))
            y0 = ty - (yAxisIn * (Tcross(i) / MaxTime))
            e.Graphics.DrawLine(pen1, x1, y1, x0, y0)
        Next i

        ' Key for the two line styles, at the same relative positions as on screen.
        x0 = tx + (xAxisIn * 0.6)
        y0 = ty - (yAxisIn * 0.15)
        x1 = tx + (xAxisIn * 0.7)
        e.Graphics.DrawLine(pen2, x0, y0, x1, y0)
        tx1 = x1 + 0.1
        sz = PrintedSize(e.Graphics, "Critical Distance", fTiny)
        ty1 = y0 - (sz.Height / 2)
        PrintString(e.Graphics, "Critical Distance", fTiny, _
                              New SolidBrush(Color.Black), tx1, ty1)
        x0 = tx + (xAxisIn * 0.6)
        y0 = ty - (yAxisIn * 0.1)
        x1 = tx + (xAxisIn * 0.7)
        e.Graphics.DrawLine(pen1, x0, y0, x1, y0)
        tx1 = x1 + 0.1
        sz = PrintedSize(e.Graphics, "Intercept Time", fTiny)
        ty1 = y0 - (sz.Height / 2)
        PrintString(e.Graphics, "Intercept Time", fTiny, _
                              New SolidBrush(Color.Black), tx1, ty1)

        pen0.Dispose()
        pen1.Dispose()
        pen2.Dispose()
        fMed.Dispose()
        fBig.Dispose()
        fTiny.Dispose()

        ' Unless only the graph was chosen, Add_Information_Box gets the left margin, the
        ' printable width and a position 1.25 in below the frame's bottom edge.
        If PrntTDOnly Then
            Exit Sub
        Else
            ty += 1.25
        End If

        'module_information_box
        Add_Information_Box(e, LMarg, pw, ty)

    End Sub
    ''' <summary>
    ''' The caller owns the returned Graphics and disposes it; the bitmap has picTD's outer size.
    ''' </summary>
    Private Function GetGraphicsObject() As Graphics
        Dim g As Graphics
        ' A new bitmap is made on every call and set as picTD.Image, so each paint redraws the
        ' graph from scratch. The previous bitmap is released.
        Dim objBMP As New Bitmap(picTD.Width, picTD.Height)
        Dim OldBMP As Image = picTD.Image
        picTD.Image = objBMP
        If OldBMP IsNot Nothing Then OldBMP.Dispose()
        g = Graphics.FromImage(objBMP)
        Return g
    End Function

    ''' <summary>
    ''' Each PrintPage event hands its page to PrntTDgraf.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage

        Call PrntTDgraf(e)

    End Sub

    ''' <summary>
    ''' Draws a boxed key on the form below lblLegend with one row per layer: a 30 px line in the
    ''' layer colour, then "Layer n" in that colour 10 px to its right. Rows are 1.25 times the
    ''' height of an Arial 10 "O" apart, the box is Project.Interfaces + 2 rows tall, and the first
    ''' row sits one row below the box top.
    ''' </summary>
    Private Sub DrawLegend()
        Dim RLegend As Rectangle
        Dim RgapV As Integer
        Dim strLayer As String
        Dim fnt As New Font("Arial", 10, FontStyle.Regular)
        Dim g As Graphics = Me.CreateGraphics
        Dim ssize As SizeF = g.MeasureString("O", fnt)
        RgapV = ssize.Height * 1.25
        RLegend.X = lblLegend.Left
        RLegend.Y = lblLegend.Top + (lblLegend.Height * 1.5)
        RLegend.Width = lblLegend.Width
        RLegend.Height = RgapV * (Project.Interfaces + 2)
        Dim Pnt0_X, Pnt0_Y, Pnt1_X, Pnt1_Y As Single
        Dim TxtPntX, TxtPntY As Integer
        Pnt0_X = RLegend.X + 25
        Pnt0_Y = RLegend.Y + RgapV
        g.DrawRectangle(New Pen(Color.Black, 1), RLegend)

        For i = 1 To Project.Layers
            Pnt1_X = Pnt0_X + 30
            Pnt1_Y = Pnt0_Y

            g.DrawLine(New Pen(PltColors(i - 1)), Pnt0_X, Pnt0_Y, _
                                      Pnt1_X, Pnt1_Y)
            TxtPntX = Pnt1_X + 10
            TxtPntY = Pnt1_Y - (ssize.Height / 2)
            strLayer = "Layer " & i.ToString
            g.DrawString(strLayer, fnt, _
                         New SolidBrush(PltColors(i - 1)), TxtPntX, TxtPntY)
            Pnt0_Y = Pnt1_Y + RgapV
        Next i

        g.Dispose()
        fnt.Dispose()
    End Sub
End Class
