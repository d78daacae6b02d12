Option Strict On
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Public Class frmRefractTimes

    Private Sub frmRefractTimes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Displays the refraction times in msec, one column per interface

        Dim Irfr, Irow As Integer                   ' Indices for Refraction, Row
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
            For Irfr = 1 To .ColumnCount - 1
                .ColumnHeader.Cells(0, Irfr).Text = "I-" + Irfr.ToString + " (ms)"
                .Columns(Irfr).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(Irfr).VerticalAlignment = CellVerticalAlignment.Center
                .Columns(Irfr).Width = 70
                .Columns(Irfr).CellType = NumCell
            Next Irfr

            ' Display the geophone spacings
            For Irow = 0 To .RowCount - 1
                .Cells(Irow, 0).Value = Project.GeoSpacing(Irow + 1)
            Next Irow

            ' After an accepted velocity inversion no refraction times were computed.
            If Project.NoRefract Then Exit Sub

            ' Column 1 of RFR_Times is the direct ray, so interface Irfr comes from column Irfr + 1.
            For Irfr = 1 To .ColumnCount - 1
                For Irow = 0 To .RowCount - 1
                    .Cells(Irow, Irfr).Value = Project.RFR_Times(Irow + 1, Irfr + 1)
                Next Irow
            Next Irfr
        End With
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
