Option Strict On
Option Explicit On 
Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Public Class frmReflectTimes

    Private Sub frmReflectTimes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Displays the two-way reflection times in msec

        Dim Irfl, Irow As Integer                   ' Indices for Reflection, Row
        Dim NumCell As New NumberCellType           ' Converts numerical data to strings
        NumCell.DecimalPlaces = 2                   ' 2 decimal digits

        With sprdTimes.Sheets(0)                    ' Visible sheet in FpSpread
            .ColumnCount = Project.Interfaces + 1       ' Set column count

            'Set column captions
            If Project.Units = "E" Then         ' English units
                .ColumnHeader.Cells(0, 0).Text = "Offset (ft)"
            Else                                ' Metric units
                .ColumnHeader.Cells(0, 0).Text = "Offset (m)"
            End If
            'Column captions and formatting for reflection times
            For Irfl = 1 To .ColumnCount - 1
                .ColumnHeader.Cells(0, Irfl).Text = "I-" + Irfl.ToString + " (ms)"
                .Columns(Irfl).HorizontalAlignment = CellHorizontalAlignment.Center ' Center horizontally in cell
                .Columns(Irfl).VerticalAlignment = CellVerticalAlignment.Center     ' Center vertically in cell
                .Columns(Irfl).Width = 70       ' Set column width
                ' One NumberCellType is shared by every time column; the offset column keeps its
                ' default cell type.
                .Columns(Irfl).CellType = NumCell   ' Set cast to numerical data
            Next Irfl

            ' Display the geophone spacings
            For Irow = 0 To .RowCount - 1
                ' Row count is not set here; it comes from the sheet models loaded in the
                ' designer. GeoSpacing is read from index 1.
                .Cells(Irow, 0).Value = Project.GeoSpacing(Irow + 1)
            Next Irow

            ' Display the reflection times
            For Irfl = 1 To .ColumnCount - 1
                For Irow = 0 To .RowCount - 1
                    ' Sheet row 0 reads array row 1, and sheet column Irfl reads array column Irfl
                    ' + 1, so interface 1 comes from column 2.
                    .Cells(Irow, Irfl).Value = Project.RFL_Times(Irow + 1, Irfl + 1)
                Next Irow
            Next Irfl
        End With
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
