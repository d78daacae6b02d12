''' <summary>
''' Model entry in frmInput: File > New (job 2) and File > View and Edit (job 6).
''' </summary>
Public Class InputFormTests

    ''' <summary>
    ''' Picks the interfaces, Engineering units and the input type, and types the layer values as
    ''' a user would; Nothing leaves a cell blank.
    ''' </summary>
    Private Shared Sub EnterLayers(ByVal Dlg As frmInput, ByVal asDepth As Boolean, ByVal column0() As String, ByVal velocities() As String)
        ' The layer-count box is indexed from zero on the interface count, so two column-0 values
        ' select index 1. A model always has one more velocity than interfaces, as the three
        ' velocities beside two thicknesses show.
        Dim i As Integer
        Dlg.comLayers.SelectedIndex = column0.Length - 1
        Dlg.optEng.Checked = True
        If asDepth Then Dlg.optDep.Checked = True Else Dlg.optThk.Checked = True
        With Dlg.sprdLayerInput.Sheets(0)
            For i = 0 To column0.Length - 1
                .Cells(i, 0).Value = column0(i)
            Next i
            For i = 0 To velocities.Length - 1
                .Cells(i, 1).Value = velocities(i)
            Next i
        End With
        ' Accepting the layer sheet is where the entries are checked. The invalid-depth and
        ' blank-velocity messages in later tests appear at this click, before any Compute Times.
        Dlg.cmdAcceptLayInpt.PerformClick()
    End Sub

    ''' <summary>
    ''' Constant spacing with a 10 ft interval and a 10 ft shot offset puts geophone n at 10 * n ft,
    ''' so geophone 24 sits at 240 ft.
    ''' </summary>
    Private Shared Sub EnterSpacingAndCompute(ByVal Dlg As frmInput)
        Dlg.optConst.Checked = True
        Dlg.editGeoInt.Text = "10"
        Dlg.editOffset.Text = "10"
        Dlg.cmdCompTime.PerformClick()
    End Sub

    <Fact>
    Public Sub NewModelIsEnteredComputedAndAccepted()
        ' PrevData is shared state, so each test sets it. False keeps the form from being filled
        ' from Project, as it is with True in ViewAndEditShowsTheModelAndKeepsItOnAccept.
        PrevData = False
        Using Dlg As New frmInput
            Dlg.Show()
            EnterLayers(Dlg, False, {"10", "20"}, {"1000", "2000", "3000"})
            EnterSpacingAndCompute(Dlg)

            With Dlg.sprdResults.Sheets(0)
                ' One result row per geophone, 24 in all.
                Assert.Equal({24, 5}, {.RowCount, .ColumnCount})
                ' Geophone 1 at 10 ft hears the direct wave at 10 ft / 1000 ft/s = 10 ms.
                Assert.Equal({10.0F, 10.0F, 240.0F}, {.Cells(0, 0).Value, .Cells(0, 1).Value, .Cells(23, 0).Value})
                ' The head wave along interface 1 reaches geophone 2 (20 ft) at 20/2000 s plus 2 *
                ' 10 * cos 30° / 1000 s, which is 10 + 17.32 = 27.32 ms. The critical angle is
                ' asin(1000/2000) = 30°.
                Assert.Equal(27.32, CDbl(.Cells(1, 2).Value), 2)
            End With
            ' Sheet 1 holds reflections: geophone 1 at 10 ft over a 10 ft layer gives sqrt(10² +
            ' 20²) / 1000 s = 22.36 ms.
            Assert.Equal(22.36, CDbl(Dlg.sprdResults.Sheets(1).Cells(0, 2).Value), 2)

            Dlg.cmdAccept.PerformClick()
        End Using
        ' Accept copies the form's model into Project: three layers over two interfaces, with
        ' Depth(2) = 10 + 20.
        Assert.Equal({3, 2}, {Project.Layers, Project.Interfaces})
        Assert.Equal({10.0F, 20.0F, 30.0F}, {Project.Thick(1), Project.Thick(2), Project.Depth(2)})
        Assert.Equal(240.0F, Project.GeoSpacing(24))
        Assert.Equal(27.32, Project.RFR_Times(2, 2), 2)
        Assert.Equal(" ft", Dlbl)
    End Sub

    <Fact>
    Public Sub VariableSpacingAddsTheIntervalsFromTheShotOffset()
        PrevData = False
        Using Dlg As New frmInput
            Dlg.Show()
            EnterLayers(Dlg, False, {"10"}, {"1000", "2000"})
            Dlg.optVar.Checked = True
            Dim i As Integer
            ' Twelve intervals in the first sheet and eleven in the second give the 23 gaps
            ' between 24 geophones.
            For i = 0 To 11
                Dlg.sprdInterval1.Sheets(0).Cells(0, i).Value = CDbl(i + 1)
            Next i
            For i = 0 To 10
                Dlg.sprdInterval2.Sheets(0).Cells(0, i).Value = CDbl(i + 13)
            Next i
            Dlg.editOffset.Text = "5"
            Dlg.cmdCompTime.PerformClick()
            Dlg.cmdAccept.PerformClick()
        End Using
        ' Geophone 24 lies 1 + 2 + ... + 23 = 276 beyond the 5 ft offset.
        Assert.Equal({"V", "5", "6", "8", "281"}, {Project.SpacType, CStr(Project.GeoSpacing(1)), CStr(Project.GeoSpacing(2)), CStr(Project.GeoSpacing(3)), CStr(Project.GeoSpacing(24))})
        Assert.Equal(23.0F, Project.VarSpac(23))
    End Sub

    <Fact>
    Public Sub ANewLayerCountAsksForTheSpacingAgain()
        PrevData = False
        Using Dlg As New frmInput, Boxes As New Modals()
            Dlg.Show()
            EnterLayers(Dlg, False, {"10"}, {"1000", "2000"})
            ' Constant spacing is picked only before the second layer entry and not again after
            ' it. Compute Times then refuses for want of a geophone interval, even though the box
            ' holds 10, and Accept stays disabled.
            Dlg.optConst.Checked = True
            EnterLayers(Dlg, False, {"10", "20"}, {"1000", "2000", "3000"})
            Dlg.editGeoInt.Text = "10"
            Dlg.editOffset.Text = "10"
            Dlg.cmdCompTime.PerformClick()
            Assert.Equal({"Data Input Error: GEOPHONE INTERVAL has not been defined!"}, Boxes.Seen.ToArray)
            Assert.False(Dlg.cmdAccept.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DepthsAreTurnedIntoThicknessesAndMustNotRise()
        PrevData = False
        Using Dlg As New frmInput
            Dlg.Show()
            ' Depths 10 and 30 become thicknesses 10 and 20, the same model as the first test, so
            ' the 27.32 ms head wave repeats.
            EnterLayers(Dlg, True, {"10", "30"}, {"1000", "2000", "3000"})
            EnterSpacingAndCompute(Dlg)
            Assert.Equal(27.32, CDbl(Dlg.sprdResults.Sheets(0).Cells(1, 2).Value), 2)
            Dlg.cmdAccept.PerformClick()
            Assert.Equal({10.0F, 20.0F}, {Project.Thick(1), Project.Thick(2)})
        End Using

        Using Dlg As New frmInput, Boxes As New Modals()
            Dlg.Show()
            ' A first depth of 30 above a second of 10 is refused when the layer sheet is
            ' accepted, which keeps Compute Times disabled.
            EnterLayers(Dlg, True, {"30", "10"}, {"1000", "2000", "3000"})
            Assert.Equal({"Data Input Error: An invalid Depth for layer 1 has been entered!"}, Boxes.Seen.ToArray)
            Assert.False(Dlg.cmdCompTime.Enabled)

            ' Once the depths are corrected, the first Compute Times fills the result sheets.
            EnterLayers(Dlg, True, {"10", "30"}, {"1000", "2000", "3000"})
            EnterSpacingAndCompute(Dlg)
            Assert.Equal(27.32, CDbl(Dlg.sprdResults.Sheets(0).Cells(1, 2).Value), 2)
        End Using
    End Sub

    <Fact>
    Public Sub ABlankVelocityIsRefused()
        PrevData = False
        Using Dlg As New frmInput, Boxes As New Modals()
            Dlg.Show()
            ' Only the second velocity cell is left blank.
            EnterLayers(Dlg, False, {"10", "20"}, {"1000", Nothing, "3000"})
            Assert.Equal({"Data Input Error: An invalid VELOCITY for layer 1 has been entered!"}, Boxes.Seen.ToArray)
            Assert.False(Dlg.cmdCompTime.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AnAcceptedInversionGivesReflectionTimesOnly()
        PrevData = False
        ' The single Yes answers the inversion warning raised for 2000 ft/s over 1000 ft/s.
        Using Dlg As New frmInput, Boxes As New Modals(Modals.Press(DialogResult.Yes))
            Dlg.Show()
            EnterLayers(Dlg, False, {"10"}, {"2000", "1000"})
            EnterSpacingAndCompute(Dlg)
            ' No refraction time is filled in. The reflection time halves because layer 1 is twice
            ' as fast: 22.36 / 2 = 11.18 ms.
            Assert.Null(Dlg.sprdResults.Sheets(0).Cells(0, 1).Value)
            Assert.Equal(22.36 / 2, CDbl(Dlg.sprdResults.Sheets(1).Cells(0, 2).Value), 2)
            Dlg.cmdAccept.PerformClick()
            Assert.StartsWith("Warning: VELOCITY INVERSION", Boxes.Seen.Single)
        End Using
        Assert.True(Project.NoRefract)
    End Sub

    <Theory>
    <InlineData(TwoInterfaces, "10", "1000")>
    <InlineData(Inverted, "10", "2000")>
    Public Sub ViewAndEditShowsTheModelAndKeepsItOnAccept(ByVal model As String, ByVal thickness As String, ByVal velocity As String)
        ' Yes answers the inversion warning when the Inverted model is read.
        Load(model, Modals.Press(DialogResult.Yes))
        Dim Reflection As Single = Project.RFL_Times(3, 2)
        ' PrevData True fills the form from Project, so row 0 shows the loaded first thickness and
        ' velocity.
        PrevData = True
        Using Dlg As New frmInput
            Dlg.Show()
            Assert.Equal({thickness, velocity}, {CStr(Dlg.sprdLayerInput.Sheets(0).Cells(0, 0).Value), CStr(Dlg.sprdLayerInput.Sheets(0).Cells(0, 1).Value)})
            Dlg.cmdCompTime.PerformClick()
            ' Recomputing the unchanged model must reproduce the reflection time that Project
            ' holds for geophone 3 and interface 2, which sits in row 2 of sheet 1.
            Assert.Equal(Reflection, CSng(Dlg.sprdResults.Sheets(1).Cells(2, 2).Value))
            Dlg.cmdAccept.PerformClick()
        End Using
        Assert.Equal(CSng(velocity), Project.Vel(1))
        Assert.Equal(Reflection, Project.RFL_Times(3, 2))
    End Sub

    <Fact>
    Public Sub CancellingNewLeavesTheModelAndAsksForNoReport()
        Load(TwoInterfaces)
        ' The first answer cancels the input dialog that File > New opens, and the second answers
        ' Yes to the message that follows it. Exactly these two windows must appear.
        Using Main As New frmMain, Boxes As New Modals(Sub(f) DirectCast(f, frmInput).cmdCancel.PerformClick(), Modals.Press(DialogResult.Yes))
            Main.mnuFileNew.PerformClick()
            Assert.Equal(2, Boxes.Seen.Count)
            Assert.False(Main.mnuPlot.Enabled)
        End Using
        ' ChkErr stays 0 and the loaded title stays, so cancelling left Project as it was.
        Assert.Equal(0, ChkErr)
        Assert.Equal("Test Model", Project.Title)
    End Sub

End Class
