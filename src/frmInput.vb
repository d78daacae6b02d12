' Collects a layered-earth model and a geophone layout, runs travel-time calculations and hands
' the results to the shared Project record. The user works through the steps in order: interface
' count, units, thickness or depth entry, accepting the layer table, spacing and shot offset,
' Compute Times, then Accept. Each earlier control that changes disables Accept and clears the
' results grid, so old times cannot be saved against new input. Form-level arrays carry the model
' between steps: cmdAcceptLayInpt fills nThk and nVel, cmdCompTime builds geophone positions and
' the time tables, and cmdAccept copies them all into Project. When PrevData is set,
' Set_Previous_Parms loads Project first, and Load then replays the steps so the form opens on the
' saved model with its results shown.
Option Strict Off
Option Explicit On

Imports FarPoint.CalcEngine
Imports FarPoint.Win.Spread
Public Class frmInput
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set when the layer table has a velocity inversion the user chose to keep. Then only
	''' reflection times are computed, sheet 0 of the results grid is greyed, and no refraction
	''' tables are copied into Project.
	''' </summary>
	Dim NoRefractionAnalysis As Boolean
    ''' <summary>
    ''' Set after a successful Compute Times run and when a saved project is loaded.
    ''' </summary>
    Dim ComputedTimes As Boolean
	''' <summary>
	''' True when column 0 of the layer table holds thicknesses and False when it holds depths.
	''' cmdAcceptLayInpt converts depths, so nThk always ends up holding thicknesses.
	''' </summary>
	Dim InputAsThk As Boolean
	''' <summary>
	''' "C" means one constant interval from editGeoInt, "V" means per-pair intervals from the two
	''' interval grids, and an empty value means no spacing option is checked.
	''' </summary>
	Dim nSpacType As String
    ''' <summary>
    ''' These arrays are 1-based: nGeoSpac(k) is geophone k's distance from the shot, nVel(k) is
    ''' layer k's velocity and nThk(k) is layer k's thickness. The bottom layer has a velocity but
    ''' no thickness; nConstSpac and nOffset hold the last values read from the two edit boxes.
    ''' </summary>
    Dim nGeoSpac() As Single, nVel() As Single, nThk() As Single, nConstSpac As Single, nOffset As Single
    ''' <summary>
    ''' Reflection times are indexed (geophone, entry), both 1-based. Sheet 1 of the results grid
    ''' shows entry 1 as the direct ray and entry c as interface c-1.
    ''' </summary>
    Dim RFLtimes(,) As Single
	''' <summary>
	''' Refraction times use the same (geophone, entry) layout and are shown on sheet 0; they are
	''' filled only when refraction is computed.
	''' </summary>
	Dim RFRtimes(,) As Single
	''' <summary>
	''' Per-geophone times shown in the last "Record Time" column of sheet 0.
	''' </summary>
	Dim ArrivalTimes() As Single
	''' <summary>
	''' Filled by the refraction calculation and stored as Project.CritDist, one entry per layer.
	''' </summary>
	Dim nXcrit() As Single
	''' <summary>
	''' nLayNum gets one entry per geophone from the refraction calculation. nLayers is always
	''' nInterfaces + 1.
	''' </summary>
	Dim nLayNum() As Integer, nInterfaces As Integer, nLayers As Integer
	''' <summary>
	''' These loop counters are shared by every method, so a method that calls another method using
	''' i or j must not do so from inside its own loop over the same counter.
	''' </summary>
	Dim i As Integer, j As Integer
	''' <summary>
	''' VarSpacing(k) is the interval between geophones k and k+1: entries 1 to 12 come from
	''' sprdInterval1 and entries 13 to 23 come from sprdInterval2.
	''' </summary>
	Dim VarSpacing() As Single
	Dim DisabledColor As Color

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here. Setting comLayers.Text, the radio buttons and the edit boxes each fires
    ''' a handler that resets state, so saved values are written back after each of those
    ''' assignments. Accept and the filled results grid are switched on only at the very end.
    ''' </summary>
    Private Sub frmInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captured before any code touches editGeoInt, so it holds the designer's back colour; it
        ' then serves as the grey for disabled edit boxes and results cells.
        DisabledColor = editGeoInt.BackColor

        ResetSpreadInterval1()
        ResetSpreadInterval2()
        ResetSpreadLayerInput()

        ' The list offers 1 to MAXINTERFACES, and the selected text is read back as nInterfaces.
        For i = 1 To MAXINTERFACES
            comLayers.Items.Add(i.ToString)
        Next i

        If PrevData Then
            Set_Previous_Parms()

            txtProjTitle.Text = Project.Title
            ' Selecting this item runs comLayers_SelectedIndexChanged. That handler recomputes
            ' nInterfaces and nLayers from the same text and resets every control, so all later
            ' settings must come after this line.
            comLayers.Text = (nLayers - 1).ToString
            ' The layer handler that this runs clears the spacing type; the model keeps its own.
            nSpacType = Project.SpacType
            frameUnits.Enabled = True

            ' Checking a unit button runs its handler, which sets nUnits again, unchecks the
            ' thickness/depth options, disables the layer table and puts placeholder headers back.
            ' That is why the headers are rewritten and the table re-enabled below.
            If nUnits = "E" Then
                optEng.Checked = True

                lblGeoInt.Text = "Geophone Interval (ft):"
                lblOffset.Text = "Shot Offset (ft):"
            Else
                optMet.Checked = True

                lblGeoInt.Text = "Geophone Interval (m):"
                lblOffset.Text = "Shot Offset (m):"
            End If

            If nUnits = "E" Then
                sprdLayerInput.Sheets(0).ColumnHeader.Cells(0, 0).Text = "Thickness (ft)"
                sprdLayerInput.Sheets(0).ColumnHeader.Cells(0, 1).Text = "Velocity (ft/s)"
            Else
                sprdLayerInput.Sheets(0).ColumnHeader.Cells(0, 0).Text = "Thickness (m)"
                sprdLayerInput.Sheets(0).ColumnHeader.Cells(0, 1).Text = "Velocity (m/s)"
            End If

            With sprdLayerInput.Sheets(0)
                ' Row r of the grid shows layer r+1. Only rows 0 to nLayers-2 get a thickness,
                ' because the bottom layer's row takes a velocity alone.
                For i = 0 To nLayers - 2
                    .Cells(i, 0).Value = nThk(i + 1)
                Next i

                For i = 0 To nLayers - 1
                    .Cells(i, 1).Value = nVel(i + 1)
                Next i
            End With

            ' Re-enabled because the unit handler above disabled it.
            sprdLayerInput.Enabled = True

            ' For constant spacing both interval grids are tinted and locked. For variable spacing
            ' they are unlocked and refilled from VarSpacing, with grid 1 taking intervals 1-12
            ' and grid 2 taking intervals 13-23.
            If nSpacType = "C" Then
                With sprdInterval1.Sheets(0)
                    .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.FromArgb(255, 255, 192)
                    .Cells(0, 0, 0, .ColumnCount - 1).Locked = True
                End With
                With sprdInterval2.Sheets(0)
                    .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.FromArgb(255, 255, 192)
                    .Cells(0, 0, 0, .ColumnCount - 1).Locked = True
                End With

                sprdInterval1.Enabled = False
                sprdInterval2.Enabled = False
            ElseIf nSpacType = "V" Then
                With sprdInterval1.Sheets(0)
                    .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.White
                    .Cells(0, 0, 0, .ColumnCount - 1).Locked = False
                End With
                With sprdInterval2.Sheets(0)
                    .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.White
                    .Cells(0, 0, 0, .ColumnCount - 1).Locked = False
                End With

                sprdInterval1.Enabled = True
                sprdInterval2.Enabled = True

                With sprdInterval1.Sheets(0)
                    For i = 0 To .ColumnCount - 1
                        .Cells(0, i).Value = VarSpacing(i + 1)
                    Next i
                End With
                With sprdInterval2.Sheets(0)
                    For i = 0 To .ColumnCount - 1
                        .Cells(0, i).Value = VarSpacing(i + 13)
                    Next i
                End With
            End If

            frameDT.Enabled = True
            optThk.Enabled = True
            ' Checking this runs optThk_CheckedChanged, which sets InputAsThk, clears the results
            ' and disables Accept. Saved values are thicknesses, so this is the mode that matches
            ' them.
            optThk.Checked = True
            optDep.Enabled = True
            cmdAcceptLayInpt.Enabled = True
            frameOffset.Enabled = True
            frameGeoIntval.Enabled = True
            lblOffset.Enabled = True

            editOffset.Enabled = True
            editOffset.BackColor = Color.White
            ' Setting the text runs editOffset_TextChanged, which clears the results and disables
            ' Accept; both are restored at the end of this branch. The format keeps one decimal,
            ' e.g. 12.34 shows as 12.3 and 0 shows as 0.0.
            editOffset.Text = nOffset.ToString("###0.0")

            If nSpacType = "C" Then
                optConst.Enabled = True
                ' Runs optConst_CheckedChanged, which sets nSpacType to "C" again and locks the
                ' interval grids.
                optConst.Checked = True

                optVar.Enabled = True

                editGeoInt.Enabled = True
                editGeoInt.BackColor = Color.White
                editGeoInt.Text = nConstSpac.ToString("###0.0")

                lblGeoInt.Enabled = True
            ElseIf nSpacType = "V" Then
                optConst.Enabled = True
                optConst.Checked = False
                optVar.Enabled = True
                ' Runs optVar_CheckedChanged, which sets nSpacType to "V", unlocks the grids and
                ' clears editGeoInt.
                optVar.Checked = True

                editGeoInt.Text = ""
                lblGeoInt.Enabled = False
                editGeoInt.Enabled = False
                editGeoInt.BackColor = DisabledColor
            End If

            ' Turned on only here, after every event-firing assignment above has had its chance to
            ' disable these buttons and clear the grid.
            cmdCompTime.Enabled = True
            cmdAccept.Enabled = True

            ' Fills both result sheets from the arrays that Set_Previous_Parms loaded.
            ResetSpreadResults(2)
        ElseIf Not PrevData Then
            txtProjTitle.Text = "Untitled"
            ResetSpreadResults(1)
        End If
    End Sub

    ''' <summary>
    ''' Changing the interface count invalidates everything after it. Units, entry mode and spacing
    ''' options are unchecked, the later frames and both command buttons are disabled, and all grids
    ''' are cleared, so the user must redo each step. For example, choosing 3 gives 4 layers.
    ''' </summary>
    Private Sub comLayers_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comLayers.SelectedIndexChanged
        nInterfaces = Val(comLayers.Text)
        nLayers = nInterfaces + 1

        frameUnits.Enabled = True
        frameGeoIntval.Enabled = False

        frameOffset.Enabled = False
        frameDT.Enabled = False

        optEng.Checked = False
        optEng.Enabled = True
        optMet.Checked = False
        optMet.Enabled = True

        optThk.Checked = False
        optThk.Enabled = False
        optDep.Checked = False
        optDep.Enabled = False

        optConst.Checked = False
        optVar.Checked = False
        ' Neither option is checked now, so Compute and Accept must ask for one again.
        nSpacType = ""

        editGeoInt.Text = ""
        editOffset.Text = ""

        cmdCompTime.Enabled = False
        cmdAccept.Enabled = False

        lblGeoInt.Text = "Geophone Interval:"
        lblOffset.Text = "Shot Offset:"

        ' This call depends on nInterfaces and nLayers, which must already be set above.
        SetupSpreadLayerInput()
        ResetSpreadInterval1()
        ResetSpreadInterval2()
        ResetSpreadResults(1)
    End Sub

    Private Sub cmdCompTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCompTime.Click
        ' A flag left set by an earlier step, such as the depth check, must not stop this run.
        ChkErr = 0
        ' A spacing option must be chosen first. A check that fails reports the problem and
        ' returns before any form state is changed.
        If nSpacType <> "C" And nSpacType <> "V" Then
            MessageBox.Show("GEOPHONE INTERVAL has not been defined!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If nSpacType = "C" And Val(editGeoInt.Text) <= 0 Then
            MessageBox.Show("GEOPHONE INTERVAL has not been defined!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Every cell in both interval grids must be positive. The first bad cell is reported and
        ' the run stops.
        If nSpacType = "V" Then
            With sprdInterval1.Sheets(0)
                For i = 0 To .ColumnCount - 1
                    If .Cells(0, i).Value <= 0 Then
                        MessageBox.Show("GEOPHONE INTERVAL has not been defined for column " & i.ToString & "!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Next i
            End With
            With sprdInterval2.Sheets(0)
                For i = 0 To .ColumnCount - 1
                    If .Cells(0, i).Value <= 0 Then
                        MessageBox.Show("GEOPHONE INTERVAL has not been defined for column " & (i + 12).ToString & "!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Next i
            End With
        End If

        ' Zero is accepted; only negative offsets are refused. Text that Val cannot read counts as
        ' 0 and therefore passes.
        If Val(editOffset.Text) < 0 Then
            MessageBox.Show("An invalid SHOT OFFSET has been entered!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        nOffset = Val(editOffset.Text)
        ' Positions are 1-based. With constant spacing, geophone k sits at offset + (k-1) *
        ' interval, e.g. offset 10 and interval 5 give 10, 15, 20 and so on.
        ReDim nGeoSpac(MAXPHONES)
        If optConst.Checked Then
            nConstSpac = Val(editGeoInt.Text)
            For i = 1 To MAXPHONES
                nGeoSpac(i) = nOffset + (i - 1) * nConstSpac
            Next i
        ElseIf optVar.Checked Then
            ' VarSpacing is rebuilt from the grids on every run, and positions are running sums.
            ' For example, offset 10 with intervals 5 and 8 gives 10, 15, 23.
            ReDim VarSpacing(MAXPHONES)
            With sprdInterval1.Sheets(0)
                For i = 0 To .ColumnCount - 1
                    VarSpacing(i + 1) = .Cells(0, i).Value
                Next i
            End With
            With sprdInterval2.Sheets(0)
                For i = 0 To .ColumnCount - 1
                    VarSpacing(i + 13) = .Cells(0, i).Value
                Next i
            End With
            nGeoSpac(1) = nOffset
            For i = 2 To MAXPHONES
                nGeoSpac(i) = nGeoSpac(i - 1) + VarSpacing(i - 1)
            Next i
        End If

        ' ReDim without Preserve gives fresh zeroed arrays on every run. They are sized for
        ' MAXPHONES geophones and nLayers entries, indexed from 1.
        ReDim RFLtimes(MAXPHONES, nLayers), RFRtimes(MAXPHONES, nLayers), ArrivalTimes(MAXPHONES), nXcrit(nLayers), nLayNum(MAXPHONES)

        ' With an accepted inversion only reflection times are computed; otherwise refraction runs
        ' first, then reflection. A nonzero ChkErr after any call stops the run without enabling
        ' Accept, and ChkErr is cleared again.
        If NoRefractionAnalysis Then
            Call Compute_Reflection_Times(nVel, nThk, nLayers, nGeoSpac, RFLtimes)
            If ChkErr Then
                ChkErr = 0
                Exit Sub
            End If
        Else
            Call Compute_Refraction_Times(nVel, nThk, nLayers, nGeoSpac, RFRtimes, ArrivalTimes, nLayNum, nXcrit)
            If ChkErr Then
                ChkErr = 0
                Exit Sub
            End If
            Call Compute_Reflection_Times(nVel, nThk, nLayers, nGeoSpac, RFLtimes)
            If ChkErr Then
                ChkErr = 0
                Exit Sub
            End If
        End If
        cmdAccept.Enabled = True

        ' Fills both sheets from the new tables, now that the computation has succeeded.
        ResetSpreadResults(2)
        ComputedTimes = True
    End Sub

    ''' <summary>
    ''' Repeats cmdCompTime_Click's spacing and offset checks, then copies the model and the
    ''' computed tables into Project and closes the form. Project is written only after every check
    ''' passes.
    ''' </summary>
    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        If nSpacType <> "C" And nSpacType <> "V" Then
            MessageBox.Show("GEOPHONE INTERVAL has not been defined!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If nSpacType = "C" And Val(editGeoInt.Text) <= 0 Then
            MessageBox.Show("GEOPHONE INTERVAL has not been defined!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If nSpacType = "V" Then
            With sprdInterval1.Sheets(0)
                For i = 0 To .ColumnCount - 1
                    If .Cells(0, i).Value <= 0 Then
                        MessageBox.Show("GEOPHONE INTERVAL has not been defined for column " & i.ToString & "!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Next i
            End With
            With sprdInterval2.Sheets(0)
                For i = 0 To .ColumnCount - 1
                    If .Cells(0, i).Value <= 0 Then
                        MessageBox.Show("GEOPHONE INTERVAL has not been defined for column " & (i + 12).ToString & "!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Next i
            End With
        End If

        If Val(editOffset.Text) < 0 Then
            MessageBox.Show("An invalid SHOT OFFSET has been entered!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' A new session clears FileName and marks the project unsaved; a reloaded session marks it
        ' saved.
        If Not PrevData Then
            Project.FileName = ""
            Project.FileSaved = False
        ElseIf PrevData Then
            Project.FileSaved = True
        End If
        Project.Title = txtProjTitle.Text
        Project.Interfaces = nInterfaces
        Project.Layers = nLayers
        Project.ShotOffset = nOffset
        Project.NoRefract = NoRefractionAnalysis
        Project.SpacType = nSpacType
        Project.Units = nUnits

        ' Dlbl and Vlbl receive the distance and velocity unit suffixes for the chosen units.
        If Project.Units = "E" Then
            Dlbl = " ft" : Vlbl = " ft/s"
        Else
            Dlbl = " m" : Vlbl = " m/s"
        End If

        ' Only the spacing that matches nSpacType is stored. The variable case copies intervals 1
        ' to 23, which VarSpacing holds after Compute Times or a reload.
        If nSpacType = "C" Then
            Project.ConstGeoSpac = Val(editGeoInt.Text)
        ElseIf nSpacType = "V" Then
            ReDim Project.VarSpac(MAXPHONES)
            For i = 1 To 23
                Project.VarSpac(i) = VarSpacing(i)
            Next i
        End If

        ' Vel has one entry per layer, while Thick and Depth have one per interface; the bottom
        ' layer gets a velocity only.
        ReDim Project.Vel(nLayers), Project.Thick(nInterfaces), Project.Depth(nInterfaces), Project.GeoSpacing(MAXPHONES)

        For i = 1 To nLayers
            If i = nLayers Then
                Project.Vel(i) = nVel(i)
            Else
                Project.Vel(i) = nVel(i)
                Project.Thick(i) = nThk(i)

            End If
        Next i
        ' Depths are running sums of thicknesses, e.g. thicknesses 3 and 4 give depths 3 and 7.
        Project.Depth(1) = nThk(1)
        For i = 2 To nInterfaces
            Project.Depth(i) = Project.Depth(i - 1) + nThk(i)
        Next i

        ' Positions come from the last Compute Times run, or from the reload when it has not been
        ' rerun.
        For i = 1 To MAXPHONES
            Project.GeoSpacing(i) = nGeoSpac(i)
        Next i

        ' Refraction tables are copied only when refraction was computed; otherwise Project's
        ' refraction arrays are not touched here.
        If Not Project.NoRefract Then
            ReDim Project.FirstArrivals(MAXPHONES), Project.RFR_Times(MAXPHONES, nLayers), Project.GeoLayNum(MAXPHONES), Project.CritDist(nLayers)
            For i = 1 To MAXPHONES
                Project.FirstArrivals(i) = ArrivalTimes(i)
                Project.GeoLayNum(i) = nLayNum(i)
                For j = 1 To nLayers
                    Project.RFR_Times(i, j) = RFRtimes(i, j)
                Next j
            Next i
            For i = 1 To nLayers
                Project.CritDist(i) = nXcrit(i)
            Next i
        End If

        ' Reflection times are computed in both modes, so they are always stored.
        ReDim Project.RFL_Times(MAXPHONES, nLayers)
        For i = 1 To MAXPHONES
            For j = 1 To nLayers
                Project.RFL_Times(i, j) = RFLtimes(i, j)
            Next j
        Next i

        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation first. On Yes it sets ChkErr to 1 and closes without writing to
    ''' Project, whereas Accept closes without setting ChkErr.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If MessageBox.Show("If you quit the input session, no new data will be retained.  Do you wish to quit the data input session?", "Warning", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ChkErr = 1
        Me.Close()
    End Sub


    ''' <summary>
    ''' Switches the layer table to depth entry by changing only the headers; the cell values stay
    ''' as they are. Accept is disabled and the results are cleared, so the table must be accepted
    ''' again.
    ''' </summary>
    Private Sub optDep_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDep.CheckedChanged
        If optDep.Checked Then

            InputAsThk = False

            With sprdLayerInput.Sheets(0)
                If nUnits = "E" Then
                    .ColumnHeader.Cells(0, 0).Text = "Depth (ft)"
                    .ColumnHeader.Cells(0, 1).Text = "Velocity (ft/s)"
                ElseIf nUnits = "M" Then
                    .ColumnHeader.Cells(0, 0).Text = "Depth (m)"
                    .ColumnHeader.Cells(0, 1).Text = "Velocity (m/s)"
                End If
            End With
            sprdLayerInput.Enabled = True
            cmdAccept.Enabled = False

            cmdAcceptLayInpt.Enabled = True

            ResetSpreadResults(1)
        End If
    End Sub

    ''' <summary>
    ''' Thickness counterpart of optDep_CheckedChanged. It sets InputAsThk, relabels the headers and
    ''' also requires the table to be accepted again.
    ''' </summary>
    Private Sub optThk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optThk.CheckedChanged
        If optThk.Checked Then

            InputAsThk = True

            With sprdLayerInput.Sheets(0)
                If nUnits = "E" Then
                    .ColumnHeader.Cells(0, 0).Text = "Thickness (ft)"
                    .ColumnHeader.Cells(0, 1).Text = "Velocity (ft/s)"
                ElseIf nUnits = "M" Then
                    .ColumnHeader.Cells(0, 0).Text = "Thickness (m)"
                    .ColumnHeader.Cells(0, 1).Text = "Velocity (m/s)"
                End If
            End With
            sprdLayerInput.Enabled = True
            cmdAcceptLayInpt.Enabled = True
            cmdAccept.Enabled = False

            ResetSpreadResults(1)
        End If
    End Sub

    ''' <summary>
    ''' Choosing units resets the layer headers to placeholders, disables the table and unchecks
    ''' both entry modes. The user must then pick thickness or depth, which re-enables the table
    ''' with headers that show the units.
    ''' </summary>
    Private Sub optEng_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEng.CheckedChanged
        If optEng.Checked Then
            nUnits = "E"
            frameDT.Enabled = True

            With sprdLayerInput.Sheets(0)
                .ColumnHeader.Cells(0, 0).Text = "Thk/Dep"
                .ColumnHeader.Cells(0, 1).Text = "Velocity"
            End With
            sprdLayerInput.Enabled = False
            optThk.Enabled = True
            optThk.Checked = False
            optDep.Enabled = True
            optDep.Checked = False

            lblGeoInt.Text = "Geophone Interval (ft):"
            lblOffset.Text = "Shot Offset (ft):"

            cmdAccept.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Metric counterpart of optEng_CheckedChanged; nUnits becomes "M".
    ''' </summary>
    Private Sub optMet_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMet.CheckedChanged
        If optMet.Checked Then
            nUnits = "M"
            frameDT.Enabled = True

            With sprdLayerInput.Sheets(0)
                .ColumnHeader.Cells(0, 0).Text = "Thk/Dep"
                .ColumnHeader.Cells(0, 1).Text = "Velocity"
            End With
            sprdLayerInput.Enabled = False
            optThk.Enabled = True
            optThk.Checked = False
            optDep.Enabled = True
            optDep.Checked = False

            lblGeoInt.Text = "Geophone Interval (m):"
            lblOffset.Text = "Shot Offset (m):"

            cmdAccept.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the layer table, rebuilds nThk and nVel from it and scans for velocity inversions.
    ''' Only when all of this passes are the spacing and offset controls and Compute Times enabled;
    ''' row r maps to layer r+1.
    ''' </summary>
    Private Sub cmdAcceptLayInpt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAcceptLayInpt.Click
        With sprdLayerInput.Sheets(0)
            ' Rows 0 to nInterfaces-1 need a positive thickness or depth. The bottom layer's row
            ' is not checked here because it has no thickness.
            For i = 0 To nInterfaces - 1
                If InputAsThk Then
                    If .Cells(i, 0).Value <= 0 Then
                        MessageBox.Show("An invalid THICKNESS for layer " & i.ToString & " has been entered!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                ElseIf Not InputAsThk Then
                    If .Cells(i, 0).Value <= 0 Then
                        MessageBox.Show("An invalid DEPTH for layer " & i.ToString & " has been entered!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
            Next i

            ' Depths must not decrease going down; equal depths pass and give a zero thickness. A
            ' failure here also sets ChkErr to 1.
            If Not InputAsThk Then
                Dim lastdepth As Double = .Cells(0, 0).Value
                For i = 1 To nInterfaces - 1
                    Dim depth As Double = .Cells(i, 0).Value

                    If depth < lastdepth Then
                        MessageBox.Show("An invalid Depth for layer " & i.ToString & " has been entered!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ChkErr = 1
                        Exit Sub
                    End If
                    lastdepth = depth
                Next
            End If

            ' Every layer, including the bottom one, needs a positive velocity.
            For i = 0 To nLayers - 1
                If .Cells(i, 1).Value <= 0 Then
                    MessageBox.Show("An invalid VELOCITY for layer " & i.ToString & " has been entered!", "Data Input Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next i
        End With

        ' nThk first receives the raw column values. In depth mode, each entry after the first is
        ' then replaced by its difference from the row above, e.g. depths 5, 12, 20 become
        ' thicknesses 5, 7, 8.
        ReDim nThk(nInterfaces)
        With sprdLayerInput.Sheets(0)
            For i = 0 To nInterfaces - 1
                nThk(i + 1) = .Cells(i, 0).Value
            Next i

            If Not InputAsThk Then
                For i = 1 To nInterfaces - 1
                    Dim lastvalue As Single = .Cells(i - 1, 0).Value

                    nThk(i + 1) = .Cells(i, 0).Value - lastvalue
                Next
            End If

            ' nVel is sized to nLayers, one more entry than nThk, because the bottom layer's row
            ' supplies a velocity only.
            ReDim nVel(nLayers)
            For i = 0 To nLayers - 1
                nVel(i + 1) = .Cells(i, 1).Value
            Next i
        End With

        ' Cleared before the scan so that an inversion from an earlier acceptance does not carry
        ' over.
        NoRefractionAnalysis = False
        For i = 1 To nInterfaces
            ' Only a faster layer above a slower one counts; equal velocities do not. Each
            ' inversion prompts separately. nThk and nVel are already replaced by then, so
            ' answering No also turns off Compute Times and Accept, which an earlier acceptance
            ' may have turned on.
            If nVel(i) > nVel(i + 1) Then
                If MessageBox.Show("VELOCITY INVERSION; an overlying velocity is greater than an underlying velocity!  REFRACTION analysis will not be performed, however, reflection seismograms may be produced.  Do you wish to continue with the computations?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                    cmdCompTime.Enabled = False : cmdAccept.Enabled = False
                    Exit Sub
                End If

                NoRefractionAnalysis = True
            End If
        Next i

        frameGeoIntval.Enabled = True

        optConst.Enabled = True

        optVar.Enabled = True

        frameOffset.Enabled = True
        ' The single-interval box follows the spacing option already chosen: it is disabled under
        ' variable spacing and enabled otherwise.
        If optVar.Checked Then
            editGeoInt.Enabled = False
            editGeoInt.BackColor = DisabledColor
            lblGeoInt.Enabled = False
        Else
            editGeoInt.Enabled = True
            editGeoInt.BackColor = Color.White
            lblGeoInt.Enabled = True
        End If
        ' Runs after the inversion scan so that sheet 0 is greyed, or not, according to the new
        ' NoRefractionAnalysis.
        ResetSpreadResults(1)

        editOffset.Enabled = True
        editOffset.BackColor = Color.White
        lblOffset.Enabled = True

        ' Compute Times is now available, while Accept waits for a fresh computation.
        cmdCompTime.Enabled = True
        cmdAccept.Enabled = False
    End Sub

    ''' <summary>
    ''' Choosing constant spacing tints and locks both interval grids but keeps their values, so
    ''' they are still there when variable spacing is chosen again.
    ''' </summary>
    Private Sub optConst_CheckedChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optConst.CheckedChanged
        If optConst.Checked Then
            nSpacType = "C"
            lblGeoInt.Enabled = True
            editGeoInt.Enabled = True
            editGeoInt.BackColor = Color.White

            cmdAccept.Enabled = False

            With sprdInterval1.Sheets(0)
                .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.FromArgb(255, 255, 192)
                .Cells(0, 0, 0, .ColumnCount - 1).Locked = True
            End With
            With sprdInterval2.Sheets(0)
                .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.FromArgb(255, 255, 192)
                .Cells(0, 0, 0, .ColumnCount - 1).Locked = True
            End With
            sprdInterval1.Enabled = False
            sprdInterval2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Unlocks both interval grids and disables the single-interval box. Clearing editGeoInt's text
    ''' also runs editGeoInt_TextChanged, which clears the results.
    ''' </summary>
    Private Sub optVar_CheckedChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optVar.CheckedChanged
        If optVar.Checked Then
            lblGeoInt.Enabled = False
            editGeoInt.Enabled = False

            With sprdInterval1.Sheets(0)
                .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.White
                .Cells(0, 0, 0, .ColumnCount - 1).Locked = False
            End With
            With sprdInterval2.Sheets(0)
                .Cells(0, 0, 0, .ColumnCount - 1).BackColor = Color.White
                .Cells(0, 0, 0, .ColumnCount - 1).Locked = False
            End With
            sprdInterval1.Enabled = True
            sprdInterval2.Enabled = True
            nSpacType = "V"
            lblGeoInt.Enabled = False
            editGeoInt.Text = ""
            editGeoInt.Enabled = False
            editGeoInt.BackColor = DisabledColor
            cmdAccept.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Any change to this text, including one made by code, clears the results grid and disables
    ''' Accept until Compute Times runs again.
    ''' </summary>
    Private Sub editGeoInt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles editGeoInt.TextChanged
        ResetSpreadResults(1)
        cmdAccept.Enabled = False
    End Sub

    ''' <summary>
    ''' Same as editGeoInt_TextChanged, but for the shot offset.
    ''' </summary>
    Private Sub editOffset_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles editOffset.TextChanged
        ResetSpreadResults(1)
        cmdAccept.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the layer table from scratch: ten rows and two text columns, all unlocked and
    ''' white, with placeholder headers. It stays disabled until an entry mode is picked.
    ''' </summary>
    Private Sub ResetSpreadLayerInput()
        Dim celltype1 As New FarPoint.Win.Spread.CellType.TextCellType

        sprdLayerInput.Reset()

        sprdLayerInput.HorizontalScrollBarPolicy = ScrollBarPolicy.Never
        sprdLayerInput.VerticalScrollBarPolicy = ScrollBarPolicy.Never

        With sprdLayerInput.Sheets(0)
            .ColumnCount = 2
            .RowCount = 10
            .Rows.Default.Height = 15.0!
            .Columns(0).Width = 78.0!
            .Columns(1).Width = 78.0!
            .Columns(0).CellType = celltype1
            .Columns(1).CellType = celltype1
            .Cells(0, 0, 9, 1).Locked = False
            .Cells(0, 0, 9, 1).BackColor = Color.White

            .ColumnHeader.Cells(0, 0).Text = "Thk/Dep"
            .ColumnHeader.Cells(0, 1).Text = "Velocity"
        End With

        sprdLayerInput.Enabled = False
    End Sub

    ''' <summary>
    ''' Indx 1 clears both result sheets to placeholder headers and disables the grid. Indx 2 sizes
    ''' the sheets to the current model and fills them from nGeoSpac and the time arrays; any other
    ''' value does nothing.
    ''' </summary>
    Private Sub ResetSpreadResults(ByVal Indx As Integer)
        Dim nCellType As New FarPoint.Win.Spread.CellType.NumberCellType

        If Indx = 1 Then
            ' Sheet 0 holds refraction results and is greyed when NoRefractionAnalysis is set;
            ' sheet 1 holds reflection results.
            If Not NoRefractionAnalysis Then
                With sprdResults.Sheets(0)
                    .OperationMode = OperationMode.ReadOnly
                    .ColumnCount = 4
                    .Columns(0).Width = 60.0!
                    .Columns(1).Width = 97.0!
                    .Columns(2).Width = 94.0!
                    .Columns(3).Width = 102.0!
                    .Columns(0).CellType = nCellType
                    .Columns(1).CellType = nCellType
                    .Columns(2).CellType = nCellType
                    .Columns(3).CellType = nCellType
                    .ColumnHeader.Cells(0, 0).Text = "Offset"
                    .ColumnHeader.Cells(0, 1).Text = "Direct Ray (ms)"
                    .ColumnHeader.Cells(0, 2).Text = "Interface 1 (ms)"
                    .ColumnHeader.Cells(0, 3).Text = "Record Time (ms)"

                    For i = 0 To .RowCount - 1
                        .Cells(i, 0).Value = Nothing
                        .Cells(i, 1).Value = Nothing
                        .Cells(i, 2).Value = Nothing
                        .Cells(i, 3).Value = Nothing
                    Next i
                End With
            ElseIf NoRefractionAnalysis Then
                With sprdResults.Sheets(0)
                    .OperationMode = OperationMode.ReadOnly
                    .ColumnCount = 4
                    .Columns(0).Width = 60.0!
                    .Columns(1).Width = 97.0!
                    .Columns(2).Width = 94.0!
                    .Columns(3).Width = 102.0!
                    .Columns(0).CellType = nCellType
                    .Columns(1).CellType = nCellType
                    .Columns(2).CellType = nCellType
                    .Columns(3).CellType = nCellType
                    .ColumnHeader.Cells(0, 0).Text = "Offset"
                    .ColumnHeader.Cells(0, 1).Text = "Direct Ray (ms)"
                    .ColumnHeader.Cells(0, 2).Text = "Interface 1 (ms)"
                    .ColumnHeader.Cells(0, 3).Text = "Record Time (ms)"

                    For i = 0 To .RowCount - 1
                        .Cells(i, 0).Value = Nothing
                        .Cells(i, 1).Value = Nothing
                        .Cells(i, 2).Value = Nothing
                        .Cells(i, 3).Value = Nothing
                    Next i
                    For j = 0 To .ColumnCount - 1
                        For i = 0 To .RowCount - 1
                            .Cells(i, j).BackColor = DisabledColor
                        Next i
                    Next j
                End With
            End If
            'RESET SPREADSHEET FOR RESULTS
            With sprdResults.Sheets(1)
                .OperationMode = OperationMode.ReadOnly
                .ColumnCount = 3
                .Columns(0).Width = 60.0!
                .Columns(1).Width = 97.0!
                .Columns(2).Width = 94.0!
                .Columns(0).CellType = nCellType
                .Columns(1).CellType = nCellType
                .Columns(2).CellType = nCellType
                .ColumnHeader.Cells(0, 0).Text = "Offset"
                .ColumnHeader.Cells(0, 1).Text = "Direct Ray (ms)"
                .ColumnHeader.Cells(0, 2).Text = "Interface 1 (ms)"

                For i = 0 To .RowCount - 1
                    .Cells(i, 0).Value = Nothing
                    .Cells(i, 1).Value = Nothing
                    .Cells(i, 2).Value = Nothing
                Next i
            End With

            sprdResults.Enabled = False
        ElseIf Indx = 2 Then
            If Not NoRefractionAnalysis Then
                With sprdResults.Sheets(0)
                    .OperationMode = OperationMode.ReadOnly
                    ' The columns are offset, direct ray, one per interface, and record time, e.g.
                    ' 2 interfaces give 5 columns.
                    .ColumnCount = nInterfaces + 3
                    .Columns(0).Width = 60.0!
                    .Columns(1).Width = 97.0!
                    .Columns(2).Width = 94.0!
                    .Columns(0).CellType = nCellType
                    .Columns(1).CellType = nCellType
                    .Columns(2).CellType = nCellType
                    If nUnits = "E" Then
                        .ColumnHeader.Cells(0, 0).Text = "Offset (ft)"
                    Else
                        .ColumnHeader.Cells(0, 0).Text = "Offset (m)"
                    End If
                    .ColumnHeader.Cells(0, 1).Text = "Direct Ray (ms)"
                    For i = 2 To .ColumnCount - 2
                        .Columns(i).Width = 94.0!
                        .ColumnHeader.Cells(0, i).Text = "Interface " & (i - 1).ToString & " (ms)"
                        .Columns(i).CellType = nCellType
                        .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                    Next i
                    .Columns(.ColumnCount - 1).Width = 102.0!
                    .ColumnHeader.Cells(0, .ColumnCount - 1).Text = "Record Time (ms)"
                    .Columns(.ColumnCount - 1).CellType = nCellType
                    .Columns(.ColumnCount - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(.ColumnCount - 1).VerticalAlignment = CellVerticalAlignment.Center
                    .Columns(0).CellType = nCellType
                    .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(0).VerticalAlignment = CellVerticalAlignment.Center

                    ' Row r shows geophone r+1, so the sheet's row count must not exceed
                    ' MAXPHONES.
                    For i = 0 To .RowCount - 1
                        .Cells(i, 0).Value = nGeoSpac(i + 1)
                    Next i

                    ' Columns 1 to nLayers show RFRtimes(row, c), with column 1 as the direct ray
                    ' and column c as interface c-1. The last column takes ArrivalTimes.
                    For j = 0 To .RowCount - 1
                        For i = 1 To .ColumnCount - 2
                            .Cells(j, i).Value = RFRtimes(j + 1, i)
                        Next i
                        .Cells(j, .ColumnCount - 1).Value = ArrivalTimes(j + 1)
                    Next j
                End With
            ElseIf NoRefractionAnalysis Then
                ' Without refraction, sheet 0 keeps the placeholder layout but is emptied and
                ' greyed.
                With sprdResults.Sheets(0)
                    .OperationMode = OperationMode.ReadOnly
                    .ColumnCount = 4
                    .Columns(0).Width = 60.0!
                    .Columns(1).Width = 97.0!
                    .Columns(2).Width = 94.0!
                    .Columns(3).Width = 102.0!
                    .Columns(0).CellType = nCellType
                    .Columns(1).CellType = nCellType
                    .Columns(2).CellType = nCellType
                    .Columns(3).CellType = nCellType
                    .ColumnHeader.Cells(0, 0).Text = "Offset"
                    .ColumnHeader.Cells(0, 1).Text = "Direct Ray (ms)"
                    .ColumnHeader.Cells(0, 2).Text = "Interface 1 (ms)"
                    .ColumnHeader.Cells(0, 3).Text = "Record Time (ms)"
                    For j = 0 To .ColumnCount - 1
                        For i = 0 To .RowCount - 1
                            .Cells(i, j).BackColor = DisabledColor
                            .Cells(i, j).Value = Nothing
                        Next i
                    Next j
                End With
            End If

            'RESET SPREADSHEET FOR RESULTS
            With sprdResults.Sheets(1)
                .OperationMode = OperationMode.ReadOnly
                ' The columns are offset plus one per layer, with column 1 as the direct ray and
                ' column c as interface c-1, e.g. 2 interfaces give 4 columns.
                .ColumnCount = nInterfaces + 2
                .Columns(0).Width = 60.0!
                .Columns(1).Width = 97.0!
                .Columns(2).Width = 94.0!
                .Columns(0).CellType = nCellType
                .Columns(1).CellType = nCellType
                .Columns(2).CellType = nCellType
                If nUnits = "E" Then
                    .ColumnHeader.Cells(0, 0).Text = "Offset (ft)"
                Else
                    .ColumnHeader.Cells(0, 0).Text = "Offset (m)"
                End If
                .ColumnHeader.Cells(0, 1).Text = "Direct Ray (ms)"
                For i = 2 To .ColumnCount - 1
                    .Columns(i).Width = 94.0!
                    .ColumnHeader.Cells(0, i).Text = "Interface " & (i - 1).ToString & " (ms)"
                    .Columns(i).CellType = nCellType
                    .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next i
                .Columns(0).CellType = nCellType

                For i = 0 To .RowCount - 1
                    .Cells(i, 0).Value = nGeoSpac(i + 1)
                Next i

                For j = 0 To .RowCount - 1
                    For i = 1 To .ColumnCount - 1
                        .Cells(j, i).Value = RFLtimes(j + 1, i)
                    Next i
                Next j
            End With
            sprdResults.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets up the first interval grid as one row of 12 numeric cells headed 1-2 through 12-13.
    ''' Cell k-1 holds the interval between geophones k and k+1 and is read into VarSpacing(k).
    ''' </summary>
    Private Sub ResetSpreadInterval1()
        Dim i As Integer
        Dim nCellType As New FarPoint.Win.Spread.CellType.NumberCellType

        sprdInterval1.HorizontalScrollBarPolicy = ScrollBarPolicy.Never
        sprdInterval1.VerticalScrollBarPolicy = ScrollBarPolicy.Never

        With sprdInterval1.Sheets(0)
            .RowHeader.ColumnCount = 0
            .RowCount = 1
            .ColumnCount = 12
            .Rows.Default.Height = 15.0!
            For i = 0 To .ColumnCount - 1
                .Columns(i).Width = 40.0!
                .Columns(i).CellType = nCellType
                .ColumnHeader.Cells(0, i).Text = (i + 1).ToString() & "-" & (i + 2).ToString()
                .Cells(0, i).Value = Nothing
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next i
        End With
        sprdInterval1.Enabled = False
    End Sub

    ''' <summary>
    ''' Sets up the second interval grid: 11 cells headed 13-14 through 23-24, read into
    ''' VarSpacing(13) to VarSpacing(23).
    ''' </summary>
    Private Sub ResetSpreadInterval2()
        Dim nCellType As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ioffset As Integer

        sprdInterval2.HorizontalScrollBarPolicy = ScrollBarPolicy.Never
        sprdInterval2.VerticalScrollBarPolicy = ScrollBarPolicy.Never

        With sprdInterval2.Sheets(0)
            .RowHeader.ColumnCount = 0
            .RowCount = 1
            .ColumnCount = 11
            .Rows.Default.Height = 15.0!
            ioffset = 13
            For i = 0 To .ColumnCount - 1
                .Columns(i).Width = 40.0!
                .Columns(i).CellType = nCellType
                .ColumnHeader.Cells(0, i).Text = (i + ioffset).ToString() & "-" & (i + ioffset + 1).ToString()
                .Cells(0, i).Value = Nothing
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next i
        End With
        sprdInterval2.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears and unlocks the layer table, then locks the cells the chosen count does not use: the
    ''' bottom layer's thickness and every row below it. For example, with 3 interfaces rows 0-2
    ''' take thickness and velocity, row 3 takes velocity only, and rows from 4 on are locked.
    ''' </summary>
    Private Sub SetupSpreadLayerInput()
        With sprdLayerInput.Sheets(0)
            For i = 0 To .RowCount - 1
                .Cells(i, 0).Value = Nothing
                .Cells(i, 1).Value = Nothing
                .Cells(i, 0).BackColor = Color.White
                .Cells(i, 0).Locked = False
                .Cells(i, 1).BackColor = Color.White
                .Cells(i, 1).Locked = False
            Next i
            .ColumnHeader.Cells(0, 0).Text = "Thk/Dep"
            .ColumnHeader.Cells(0, 1).Text = "Velocity"
            ' At the maximum count there are no spare rows below the bottom layer, so only its
            ' thickness cell is locked.
            If nInterfaces <> MAXINTERFACES Then
                .Cells(nInterfaces, 0).BackColor = Color.FromArgb(255, 255, 192)
                .Cells(nInterfaces, 0).Locked = True
                .Cells(nLayers, 0, .RowCount - 1, 1).BackColor = Color.FromArgb(255, 255, 192)
                .Cells(nLayers, 0, .RowCount - 1, 1).Locked = True
            ElseIf nInterfaces = MAXINTERFACES Then
                .Cells(nInterfaces, 0).BackColor = Color.Yellow
                .Cells(nInterfaces, 0).Locked = True
            End If
        End With
        sprdLayerInput.Enabled = False
    End Sub

    ''' <summary>
    ''' This loads the saved model into the form fields. Stored values are thicknesses, so
    ''' InputAsThk starts True, and ComputedTimes is True because the times come with the project.
    ''' </summary>
    Private Sub Set_Previous_Parms()
        ' Set first, before any field is copied from Project.
        ComputedTimes = True
        InputAsThk = True
        nUnits = Project.Units

        nInterfaces = Project.Interfaces
        nLayers = nInterfaces + 1

        nOffset = Project.ShotOffset
        nSpacType = Project.SpacType
        nConstSpac = Project.ConstGeoSpac
        NoRefractionAnalysis = Project.NoRefract

        ' Positions come back directly, so Accept can store them again without a new Compute Times
        ' run.
        ReDim nGeoSpac(MAXPHONES)
        For i = 1 To MAXPHONES
            nGeoSpac(i) = Project.GeoSpacing(i)
        Next i

        ' VarSpacing is restored only for variable spacing, the only case in which Load reads it.
        If nSpacType = "V" Then
            ReDim VarSpacing(MAXPHONES)
            For i = 1 To 23
                VarSpacing(i) = Project.VarSpac(i)
            Next i
        End If

        ' The layers are loaded whatever NoRefractionAnalysis is; Load and Accept read them.
        ReDim nVel(nLayers), nThk(nInterfaces)
        For i = 1 To nLayers
            nVel(i) = Project.Vel(i)
        Next i
        For i = 1 To nInterfaces
            nThk(i) = Project.Thick(i)
        Next i

        ' Refraction tables are read only when the saved project computed them, which matches what
        ' Accept stores.
        If Not NoRefractionAnalysis Then
            ReDim ArrivalTimes(MAXPHONES), nLayNum(MAXPHONES), RFRtimes(MAXPHONES, nLayers), nXcrit(nLayers)
            For i = 1 To MAXPHONES
                ArrivalTimes(i) = Project.FirstArrivals(i)
                nLayNum(i) = Project.GeoLayNum(i)
                For j = 1 To nLayers
                    RFRtimes(i, j) = Project.RFR_Times(i, j)
                Next j
            Next i

            For i = 1 To nLayers
                nXcrit(i) = Project.CritDist(i)
            Next i
        End If

        ' Reflection times are always stored, so they are always restored.
        ReDim RFLtimes(MAXPHONES, nLayers)
        For i = 1 To MAXPHONES
            For j = 1 To nLayers
                RFLtimes(i, j) = Project.RFL_Times(i, j)
            Next j
        Next i
    End Sub

End Class
