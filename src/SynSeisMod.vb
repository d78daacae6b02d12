Imports System.Drawing.Printing

Module SynSeisMod

    ''' <summary>
    ''' Assigning a ProjectInfo copies its fields, but the array fields are references, so both
    ''' copies share the same arrays.
    ''' </summary>
    Public Structure ProjectInfo
        Public FileName As String          ' Seismic Modeling data file name (full path).
        Public ReptFileName As String      ' Report output file name.
        Public Title As String             ' Project Title.
        Public FileSaved As Boolean        ' Seismic Modeling data file has been saved.
        Public Units As String             ' Units of measure (E-English; M-Metric).
        Public SpacType As String          ' Type of geophone spacing (C-constant; V-variable).
        Public NoRefract As Boolean        ' Flag to indicate refraction calculations are not necessary.
        Public Interfaces As Integer       ' Number of "interfaces" within subsurface model.
        Public Layers As Integer           ' Number of total layers in subsurface model.
        Public ShotOffset As Single        ' Lateral distance from shot to first geophone.
        Public ConstGeoSpac As Single      ' Constant geophone spacing (to be used when SpacType = "C").
        Public Vel() As Single             ' Layer velocities.
        Public Thick() As Single           ' Layer thicknesses.
        Public Depth() As Single           ' Layer depths.
        Public RFR_Times(,) As Single      ' Matrix variable for computed refraction times in subsurface model.
        Public RFL_Times(,) As Single      ' Matrix variable for computed reflection times in subsurface model.
        Public FirstArrivals() As Single   ' First arriving times for spread in subsurface model.
        Public CritDist() As Single        ' Critical distances for refracted arrivals in subsurface model.
        ''' <summary>
        ''' Indexed from 1 to MAXPHONES. The report and the computations read entry MAXPHONES as the
        ''' farthest geophone.
        ''' </summary>
        Public GeoSpacing() As Single      ' Vector variable containing geophone positions 'down' the spread (for variable spacing option).
        Public VarSpac() As Single         ' Variable spacing between geophones.
        Public GeoLayNum() As Integer      ' Layer numbers associated with the first arrivals (for generation of geophone trace colors).
    End Structure

    '**** Begin Program Declarations ****
    Public Const MAXINTERFACES As Integer = 9   ' Max number of "interfaces" in the subsurface.
    ''' <summary>
    ''' Every time routine loops over geophones 1 to MAXPHONES. Spacing, FstArrivals and LayNum need
    ''' at least that upper bound, and the time matrices need that many rows.
    ''' </summary>
    Public Const MAXPHONES As Integer = 24      ' Max number of geophone locations in the spread.

    Public nUnits As String                     ' Units of measure (E-English; M-Metric).
    Public Project As ProjectInfo               ' Declaration of a ProjectInfo structure variable.
    Public Dlbl As String                       ' The indicated unit of measurement (ft or m).
    Public Vlbl As String                       ' The indicated unit of velocity measurement (ft/sec or m/sec).
    Public PrevData As Boolean = False          ' When TRUE, data is obtained from a previously prepared report.
    Public PrntTDOnly As Boolean = False        ' A flag variable used to trigger certain printing events when only a time/distance plot for a given spread is to be printed.
    Public TextToPrint As String                ' A variable which holds string information to be printed on the screen or paper printout.
    Public SeisFreq As Single = 1.0             ' Seismic wave frequency (use in plotting the seismic wave "appearance").
    Public SeisAmp As Integer = 40              ' Seismic wave amplitude (use in plotting the seismic wave "appearance").
    Public SeisLamda As Single = 8.0            ' Seismic wave wavelength (use in plotting the seismic wave "appearance").
    Public AirFreq As Single = 2.0              ' Air wave (ground-roll) frequency (use in plotting the air wave "appearance").
    Public AirAmp As Integer = 80               ' Air wave (ground-roll) amplitude (use in plotting the air wave "appearance").
    Public AirLamda As Single = 4.0             ' Air wave (ground-roll) wavelength (use in plotting the seismic wave "appearance").
    Public GrndFreq As Single = 0.5             ' Seismic wave frequency (use in plotting the ground wave "appearance").
    Public GrndAmp As Integer = 120             ' Ground wave amplitude (use in plotting the ground wave "appearance").
    Public GrndLamda As Single = 76.0           ' Ground wave wavelength (use in plotting the seismic wave "appearance").
    Public ChkErr As Integer = 0                ' Signals error condition in computations.
    Public xAxisIn As Single                    ' User specified x-axis scale variable.
    Public yAxisIn As Single                    ' User specified y-axis scale variable.
    Public OutputFont As String                 ' Name of the user specified font to be use in printing output.
    '**** End Program Declarations ****

    Public Sub Add_Information_Box(ByVal e As PrintPageEventArgs, ByVal Lmargin As Single, ByVal PrintWid As Single, ByVal Strt_Y As Single)

        ' This subroutine draws a box at an indicated place on the printout page
        ' and places some standard information within the box.

        Dim myPen As New Pen(Color.Black, 0.01)
        Dim Hwid As Single = 5.5
        Dim i As Integer
        Dim Prog_Y As Single
        Dim No As String
        Dim T As String
        Dim V As String
        Dim D As String
        Dim myFont As Font = New Font("Arial", 10, FontStyle.Regular)
        Dim XstartF As Single
        Dim XendF As Single
        Dim YstartF As Single
        Dim YendF As Single
        Dim BoxX As Single
        Dim Ftemp As String

        ' Determine the starting x coordinate of the box.
        XstartF = Lmargin + (PrintWid - Hwid) / 2
        BoxX = XstartF

        ' Determine the starting and ending y coordinates of the box.
        YstartF = Strt_Y
        YendF = YstartF

        ' Based on the font size, determine the line spacing.
        XstartF = XstartF + 0.15
        Dim A As SizeF = PrintedSize(e.Graphics, "O", myFont)
        ' The line pitch is 1.25 times the height of one character in the 10-point font.
        Prog_Y = A.Height * 1.25

        ' Add the necessary information within the box.
        ' Project Title.
        XendF = XstartF
        YendF = YendF + Prog_Y
        Ftemp = Trim(Project.Title)
        ' Titles longer than 50 characters are cut to 50 and marked with "...".
        If Len(Ftemp) > 50 Then
            Ftemp = Ftemp.Remove(50, Len(Ftemp) - 50)
            PrintString(e.Graphics, "Project Title:  " & Ftemp & "...", myFont, Brushes.Black, XendF, YendF)
        Else
            PrintString(e.Graphics, "Project Title:  " & Ftemp, myFont, Brushes.Black, XendF, YendF)
        End If

        ' FileName.
        XendF = XstartF
        YendF = YendF + Prog_Y
        ' This trims Project.FileName in place, so the shared structure changes, not only the
        ' printed text.
        Project.FileName = Trim(Project.FileName)
        If Project.FileName = "" Then
            Ftemp = "Data not saved!"
        Else
            Ftemp = Project.FileName
        End If
        If Len(Ftemp) > 50 Then
            Ftemp = Ftemp.Remove(50, Len(Ftemp) - 50)
            PrintString(e.Graphics, "Project File Name:  " & Ftemp & "...", myFont, Brushes.Black, XendF, YendF)
        Else
            PrintString(e.Graphics, "Project File Name:  " & Ftemp, myFont, Brushes.Black, XendF, YendF)
        End If

        ' Interfaces.
        YendF = YendF + Prog_Y
        PrintString(e.Graphics, "Number of Interfaces:  " & Project.Interfaces.ToString, myFont, Brushes.Black, XendF, YendF)

        ' Shot offset.
        YendF = YendF + Prog_Y
        PrintString(e.Graphics, "Shot Offset:  " & Project.ShotOffset.ToString & Dlbl, myFont, Brushes.Black, XendF, YendF)

        ' Spacing information.
        YendF = YendF + Prog_Y
        ' Any SpacType other than "C" is reported as variable spacing.
        If Project.SpacType = "C" Then
            PrintString(e.Graphics, "Geophone Spacing:  " & Project.ConstGeoSpac.ToString & Dlbl, myFont, Brushes.Black, XendF, YendF)
        Else
            PrintString(e.Graphics, "Geophone Spacing:  Variable", myFont, Brushes.Black, XendF, YendF)
        End If

        ' Total Spread Length.
        XendF = XstartF + 2.8
        ' GeoSpacing holds positions measured from the shot, so entry MAXPHONES, the last
        ' geophone, serves as the spread length.
        PrintString(e.Graphics, "Total Spread Length:  " & Project.GeoSpacing(MAXPHONES).ToString & Dlbl, myFont, Brushes.Black, XendF, YendF)
        YendF = YendF + Prog_Y

        ' Layered Earth Model data.  Header first.
        XendF = XstartF + 1.0
        ' Any Units value other than "E" prints the metric headings.
        If Project.Units = "E" Then
            PrintString(e.Graphics, "Layer No.    Thickness (ft)     Depth (ft)     Velocity (ft/s)", myFont, Brushes.Black, XendF, YendF)
        Else
            PrintString(e.Graphics, "Layer No.    Thickness (m)     Depth (m)     Velocity (m/s)", myFont, Brushes.Black, XendF, YendF)
        End If

        ' Next, individual layer data.
        For i = 1 To Project.Interfaces + 1
            YendF = YendF + Prog_Y
            ' Rows from Project.Layers on are treated as the bottom layer, which has no base.
            ' Thickness and depth show dashes there, and only the velocity prints.
            If i < Project.Layers Then
                No = i.ToString("##")
                T = Project.Thick(i).ToString("#,##0.0")
                D = Project.Depth(i).ToString("#,##0.0")
                V = Project.Vel(i).ToString("##,##0.0")
            Else
                No = i.ToString("##")
                T = "-----------"
                D = "-----------"
                V = Project.Vel(i).ToString("##,##0.0")
            End If

            XendF = XstartF + 1.2
            PrintString(e.Graphics, No.PadLeft(2), myFont, Brushes.Black, XendF, YendF)
            XendF = XstartF + 1.85
            PrintString(e.Graphics, T.PadLeft(7), myFont, Brushes.Black, XendF, YendF)
            XendF = XstartF + 2.85
            PrintString(e.Graphics, D.PadLeft(7), myFont, Brushes.Black, XendF, YendF)
            XendF = XstartF + 3.7
            PrintString(e.Graphics, V.PadLeft(8), myFont, Brushes.Black, XendF, YendF)
        Next i

        ' Draw the rectangle that contains the above information.
        XendF = XstartF + Prog_Y
        ' Adds one row height for the last layer line plus half a line of margin before the box
        ' closes.
        YendF = YendF + 1.5 * Prog_Y
        e.Graphics.DrawRectangle(myPen, BoxX, YstartF, Hwid, YendF - YstartF)

        ' Clean up.
        myPen.Dispose()
        myFont.Dispose()

    End Sub

    ''' <summary>
    ''' Mono's libgdiplus lays out text on a printed page in points whatever the page unit, and
    ''' sizes its fonts for the display's pixels, so that text comes out DpiX / 72 times too large.
    ''' Text drawn at this scale comes out at its size; it is 1 where text follows the page unit.
    ''' </summary>
    Public Function PrintTextScale() As Single
        If Type.GetType("Mono.Runtime") Is Nothing Then Return 1
        Using Screen As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return 72 / Screen.DpiX
        End Using
    End Function

    ''' <summary>
    ''' DrawString for the print routines, which work in inches. A translation moves text in the
    ''' page unit also under Mono, where the position given to DrawString would be taken in points.
    ''' </summary>
    Public Sub PrintString(ByVal g As Graphics, ByVal text As String, ByVal font As Font, ByVal brush As Brush, ByVal x As Single, ByVal y As Single)
        Dim Scale As Single = PrintTextScale()
        Dim State As Drawing2D.GraphicsState = g.Save()
        g.TranslateTransform(x, y)
        g.ScaleTransform(Scale, Scale)
        g.DrawString(text, font, brush, 0, 0)
        g.Restore(State)
    End Sub

    ''' <summary>
    ''' MeasureString for the print routines, in inches, of text drawn by PrintString.
    ''' </summary>
    Public Function PrintedSize(ByVal g As Graphics, ByVal text As String, ByVal font As Font) As SizeF
        Dim Size As SizeF = g.MeasureString(text, font)
        If Type.GetType("Mono.Runtime") Is Nothing Then Return Size
        Return New SizeF(Size.Width * PrintTextScale() / 72, Size.Height * PrintTextScale() / 72)
    End Function

    Public Sub Compute_Reflection_Times(ByVal V() As Single, ByVal Thk() As Single, ByVal nLay As Integer, ByVal Spacing() As Single, ByRef ReflTimes(,) As Single)

        'This subroutine iteratively computes the reflection times for a "simple" layered earth
        'model based on the total layer thicknesses and velocities and geophone locations from the shot point.

        Dim ITER As Integer                'Geophone counter.
        Dim L As Integer                   'Index variable used in time computations.
        Dim W As Single                    'Sum of the layer thicknesses from the surface to the bottom of the L^th layer.
        Dim ReflTime As Single             'Computed reflection travel time (seconds) from a particular interface.
        Dim VD As Single                   'Sum of the vertical travel times through the layers.
        Dim VDSq As Single                 'Sum of the squares of the layer velocities times the vertical travel times.
        Dim X As Single                    'Distance of a geophone location from the shot point.
        Dim RMSVelAtDepth() As Single      'Root-Mean-Square velocity for a layer at a specific depth below the surface.

        '******************************************************************************
        'Begin coding
        Try
            VDSq = 0
            VD = 0
            ' ReDim zero-fills the array, so the += below acts as a plain assignment for each L.
            ReDim RMSVelAtDepth(nLay + 1)
            RMSVelAtDepth(1) = 0.0
            ' RMS velocity down to the base of layer L is sqrt(sum V^2*t / sum t), where t = Thk/V
            ' is the one-way vertical time. For V=1000 and 2000 with Thk=100 and 200: t=0.1 and
            ' 0.1, VDSq=500000, VD=0.2, giving RMS=1581.1 at L=2.
            For L = 1 To nLay - 1
                VDSq = VDSq + V(L) * V(L) * (Thk(L) / V(L))
                VD = VD + (Thk(L) / V(L))
                RMSVelAtDepth(L) = RMSVelAtDepth(L) + (Math.Sqrt(VDSq / VD))
            Next L

            'Compute the reflection times for the user specified geophone locations.
            For ITER = 1 To MAXPHONES
                X = Spacing(ITER)

                'Compute the time by direct travel (seismic energy source to a specific geophone).
                ReflTimes(ITER, 1) = 1000 * X / V(1) 'Time in milliseconds.

                'Compute back scatter reflection times for each geophone at the surface
                'that has reflected back from an interface within the subsurface
                'Notice that reflection times are recorded in milliseconds.
                W = 0.0
                For L = 1 To nLay - 1
                    W = W + Thk(L)
                    ' Hyperbolic reflection time at the RMS velocity, where 2W is the two-way
                    ' vertical path. For X=0, W=100 and RMS=1000 this is 0.2 s, stored as 200 ms.
                    ReflTime = Math.Sqrt(X * X + 4 * W * W) / RMSVelAtDepth(L)
                    ' Column L+1 holds the reflection from the base of layer L, and column 1 holds
                    ' the direct arrival. ReflTimes therefore needs columns 1 to nLay and rows 1
                    ' to MAXPHONES.
                    ReflTimes(ITER, L + 1) = ReflTime * 1000
                Next L
            Next ITER

        Catch ex As Exception
            'Return the error condition to the calling procedure.
            ChkErr = 1
            ' ChkErr is only ever set to 1 in this routine and never cleared, so the caller must
            ' reset it before each run. Rows written before the failure stay in the matrix.
            MessageBox.Show("An error has occurred in the computation of reflection times!" & vbCrLf & ex.Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        ' End coding
        '******************************************************************************

    End Sub

    ''' <summary>
    ''' RFRtimes is passed ByVal, but arrays are reference types, so every element written here
    ''' reaches the caller's array. Only reassigning RFRtimes itself would stay local.
    ''' </summary>
    Public Sub Compute_Refraction_Times(ByVal V() As Single, ByVal Thk() As Single, ByVal nLay As Integer, ByVal Spacing() As Single, ByVal RFRtimes(,) As Single, ByRef FstArrivals() As Single, ByRef LayNum() As Integer, ByRef Xcrit() As Single)

        'This subroutine iteratively computes the refraction times and first arrival times for a "simple" layered earth
        'model based on the total layer thicknesses and velocities and geophone locations from the shot point.

        Dim Z As Integer        'Index variable used in time computations.
        Dim L As Integer        'Index variable used in time computations.
        Dim Theta As Single     'Angle between the vertical and the refraction raypath.
        Dim V1 As Single        'Layer velocity between the surface and the top of a subsurface layer.
        Dim V2 As Single        'Velociy of a subsurface layer.
        Dim Term As Double      'Variable used to temporarily store a division of two velocities.
        Dim X As Single         'Distance of a geophone location from the shot point.
        Dim ITER As Integer     'Counter variable.

        Dim DelayTime() As Single 'Accumulated delay time above a particular subsurface layer (-1 when no refraction occurs).

        '******************************************************************************
        'Begin coding
        Try
            'Redimension some variables.
            ReDim DelayTime(nLay + 1)

            'Initialize some variables.
            Xcrit(1) = 0.0
            DelayTime(1) = 0.0

            'Compute the direct arrival times for the user specified geophone locations.
            For ITER = 1 To MAXPHONES
                'Compute the time by direct travel (seismic energy source to a specific geophone).
                X = Spacing(ITER)
                RFRtimes(ITER, 1) = 1000 * X / V(1) 'Time in milliseconds.
            Next ITER

            ' For each deeper layer Z, sums the slant time and horizontal offset of the down and
            ' up legs through every layer above it, with sin(Theta) = V(L)/V(Z).
            For Z = 2 To nLay
                V2 = V(Z)              'This is the velocity of a given layer.
                DelayTime(Z) = 0.0     'Initialize the accumulated delay time for the z^th layer.
                Xcrit(Z) = 0.0         'Initialize the critical distance variable for the z^th layer.
                For L = 1 To Z - 1          'Now, for a given layer, "z", find the velocity of every layer above that layer.
                    V1 = V(L)               'This is the velocity of an upper layer.
                    ' Term stays strictly below 1 because an upper velocity equal to or higher
                    ' than V2 exits the loop first. This keeps the Arcsin argument inside its
                    ' domain.
                    If V1 >= V2 Then        'Wave propagates within the "z"^th layer (possible deeper refraction wave).
                        DelayTime(Z) = -1   'Set the indicator to a flagged value.
                        Exit For            'Exit the loop if a higher velocity layer is encountered.
                    End If
                    Term = V1 / V2          'Since the velocity in an unerlying layer is greater than that in an upper layer, the wave (if there is one) is refracted along the top of the "z"^th layer.
                    Theta = Arcsin(Term)    'Compute the angle between the vertical and the refraction raypath.
                    ' Worked example: V(1)=1000, V(2)=2000 and Thk(1)=100 give Theta=30 degrees,
                    ' DelayTime(2)=2*1000*100/(0.866*1000)=230.9 ms and Xcrit(2)=2*100*0.577=115.5.
                    DelayTime(Z) = DelayTime(Z) + ((2 * 1000 * Thk(L)) / (Math.Cos(Theta) * V(L))) 'Time to travel from an upper layer to the top of a lower layer.
                    Xcrit(Z) = Xcrit(Z) + (2 * Thk(L) * Math.Tan(Theta)) 'The critical distance to travel from an upper layer to the top of a lower layer.
                Next L
            Next Z

            'Now, compute the refraction times (travel times) for the user-specified locations.
            For ITER = 1 To MAXPHONES
                'Compute the time by direct travel (seismic energy source to a specific geophone).
                X = Spacing(ITER)
                RFRtimes(ITER, 1) = 1000 * X / V(1) 'Time in milliseconds.

                'Compute the refraction times at each geophone that are refracted from
                'each of the layers (interfaces) within the subsurface.  Refraction times are in milliseconds.
                For Z = 2 To nLay
                    'When criteria are not met, set the variable to zero "0".
                    If Xcrit(Z) > X Then
                        RFRtimes(ITER, Z) = 0.0
                    ElseIf DelayTime(Z) < 0 Then
                        RFRtimes(ITER, Z) = 0.0
                    Else
                        ' Head-wave time is the run along the top of layer Z plus the down and up
                        ' legs. With the numbers above and X=200 this is
                        ' (200-115.5)*1000/2000=42.3, plus 230.9, giving 273.2 ms, later than the
                        ' 200 ms direct arrival.
                        RFRtimes(ITER, Z) = ((X - Xcrit(Z)) * 1000 / V(Z)) + DelayTime(Z)
                    End If
                Next Z
            Next ITER

            'Now, for each of the user-specified geophone locations, find the earliest
            'arrival time, ignoring interfaces where no refraction occurs.
            For ITER = 1 To MAXPHONES
                ' Start from the direct arrival, layer 1, so a geophone with no refracted arrival
                ' keeps the direct time.
                FstArrivals(ITER) = RFRtimes(ITER, 1)
                LayNum(ITER) = 1                           'Layer number of the earliest arrival at each geophone location.
            Next ITER
            For Z = 2 To nLay
                For ITER = 1 To MAXPHONES
                    ' The strict comparison keeps the shallower layer on a tie, so LayNum only
                    ' moves to a deeper layer when that arrival is earlier.
                    If FstArrivals(ITER) > RFRtimes(ITER, Z) And RFRtimes(ITER, Z) <> 0.0 Then
                        FstArrivals(ITER) = RFRtimes(ITER, Z)
                        LayNum(ITER) = Z
                    End If
                Next ITER
            Next Z

        Catch ex As Exception
            'Return the error condition to the calling procedure.
            ChkErr = 1
            MessageBox.Show("An error has occurred in the computation of refraction times!" & vbCrLf & ex.Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        '******************************************************************************
    End Sub

    ''' <summary>
    ''' Valid for |S| &lt; 1. At |S| = 1 the Double division gives infinity and Atan returns plus or
    ''' minus pi/2. For |S| &gt; 1, Sqrt returns NaN, which propagates without raising an exception.
    ''' </summary>
    Public Function Arcsin(ByRef S As Double) As Double
        ' This function calculates the Arcsin of a number.
        ' Sin(X)   = S
        ' Cos(X)^2 = 1 - Sin(X)^2.
        ' X        = Atan(S / Sqr(1 - S * S))
        ' since, Tan(x) = Sin(X) / Cos(X) then invert for Arctangent. 
        Arcsin = System.Math.Atan(S / System.Math.Sqrt(1 - S * S))
    End Function

    Public Class Class1
        Private Shared myTimer As New System.Windows.Forms.Timer
        Private Shared alarmCounter As Integer = 1
        Private Shared exitFlag As Boolean = False

        Private Shared Sub TimerEventProcessor(ByVal myObject As Object, _
                                               ByVal myEventArgs As EventArgs)

            ' Stopping the timer in the handler and re-enabling it afterwards makes the next
            ' interval count from the end of this handler.
            myTimer.Stop()
            alarmCounter = alarmCounter + 1

            ' alarmCounter starts at 1 and rises once per one-second tick, so exitFlag is set on
            ' the fourth tick. The splash screen stays up for about 4 seconds.
            If alarmCounter < 5 Then
                myTimer.Enabled = True
            Else
                exitFlag = True
            End If
        End Sub ' TimerEventProcessor

        ''' <summary>
        ''' Windows Forms requires the single-threaded apartment on the UI thread.
        ''' </summary>
        <STAThread()> _
        Public Shared Sub Main()
            ' Adds the event and the event handler for the method that will 
            ' process the timer event to the timer. 
            AddHandler myTimer.Tick, AddressOf TimerEventProcessor

            ' Shows the splash screen.
            Dim oSplash As New frmSplash
            oSplash.Show()

            ' Sets the timer interval to 1 second and runs the timer.
            myTimer.Interval = 1000
            myTimer.Start()

            ' A Windows Forms timer only ticks while messages are pumped. DoEvents supplies that
            ' pump; without it the handler could not run and this loop would not end.
            While exitFlag = False
                ' Processes all the events in the queue.
                Application.DoEvents()
            End While

            oSplash.Close()

            Dim Mainfrm As New frmMain
            ' ShowDialog runs its own modal message loop, so Main returns only after the main
            ' window is closed.
            Mainfrm.ShowDialog()

        End Sub ' Main
    End Class

End Module
