''' <summary>
''' Show Times > Refraction and Reflection (jobs 8 and 9), opened from frmMain's menu and toolbar.
''' </summary>
Public Class TimesFormTests

    ''' <summary>
    ''' Reads the sheet of the times window that opens, then closes it.
    ''' </summary>
    Private Shared Function ReadTimes(ByVal sheet As List(Of Object())) As Action(Of Form)
        ' Hands Modals a handler for the times window. It records a header row of caption, row
        ' count and column count, then one array of cell values per row, and closes the window.
        Return Sub(f)
                   Dim Times As FarPoint.Win.Spread.FpSpread = f.Controls.OfType(Of FarPoint.Win.Spread.FpSpread).Single
                   Dim r As Integer
                   sheet.Add({f.Text, Times.Sheets(0).RowCount, Times.Sheets(0).ColumnCount})
                   For r = 0 To Times.Sheets(0).RowCount - 1
                       sheet.Add(Enumerable.Range(0, Times.Sheets(0).ColumnCount).Select(Function(i) Times.Sheets(0).Cells(r, i).Value).ToArray)
                   Next r
                   f.Close()
               End Sub
    End Function

    <Fact>
    Public Sub RefractionTimesListTheInterfacesFromTheMenuAndToolbar()
        Load(TwoInterfaces)
        Dim FromMenu As New List(Of Object()), FromToolbar As New List(Of Object())
        ' Two answers are queued, one for each window opened: the first by the menu item and the
        ' second by the toolbar button.
        Using Main As New frmMain, Windows As New Modals(ReadTimes(FromMenu), ReadTimes(FromToolbar))
            Main.mnuShowTimesRefraction.PerformClick()
            ' The toolbar handler is private, so it is invoked through reflection with event args
            ' naming the refraction-list button.
            CallPrivate(Main, "mnuBar_ButtonClick", Main.mnuBar, New ToolBarButtonClickEventArgs(Main.btnListRefr))
        End Using

        ' The sheet has one row per geophone and a column for the offset plus one column per
        ' interface.
        Assert.Equal({"Refraction Times", 24, 3}, FromMenu(0))
        ' Offset 20 ft: interface 1 at 27.32 ms, none yet from interface 2.
        Assert.Equal({20.0F, Project.RFR_Times(2, 2), 0.0F}, FromMenu(2))
        ' The last geophone sits at 24 × 10 ft = 240 ft.
        Assert.Equal(240.0F, FromMenu(24)(0))
        ' Rows are compared as joined strings, so both entry points must fill the same cells.
        Assert.Equal(FromMenu.Select(Function(r) String.Join(" ", r)), FromToolbar.Select(Function(r) String.Join(" ", r)))
    End Sub

    <Fact>
    Public Sub RefractionTimesOpenEmptyAfterAnInversion()
        ' Loading the inverted model raises a message box, which is answered Yes.
        Load(Inverted, Modals.Press(DialogResult.Yes))
        Dim Sheet As New List(Of Object())
        Using Main As New frmMain, Windows As New Modals(ReadTimes(Sheet))
            Main.mnuShowTimesRefraction.PerformClick()
        End Using
        ' With one interface the sheet has two columns, and the first geophone at 10 ft shows no
        ' refraction time.
        Assert.Equal({10.0F, Nothing}, Sheet(1))
    End Sub

    <Fact>
    Public Sub ReflectionTimesListTheInterfaces()
        Load(TwoInterfaces)
        Dim Sheet As New List(Of Object())
        Using Main As New frmMain, Windows As New Modals(ReadTimes(Sheet))
            Main.mnuShowTimesReflection.PerformClick()
        End Using
        Assert.Equal({"Reflection Times", 24, 3}, Sheet(0))
        ' The reflection cells must match the shared RFL_Times values for geophone 1 at both
        ' interfaces.
        Assert.Equal({10.0F, Project.RFL_Times(1, 2), Project.RFL_Times(1, 3)}, Sheet(1))
    End Sub

End Class
