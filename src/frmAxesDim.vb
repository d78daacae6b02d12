Option Strict Off
Option Explicit On

''' <summary>
''' Axis-length dialog. It writes SynSeisMod.xAxisIn and yAxisIn, and flags Cancel by setting
''' SynSeisMod.ChkErr to 1.
''' </summary>
Public Class frmAxesDim
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors chkSize. True means the suggested sizes are used and the text boxes are ignored.
    ''' </summary>
    Dim SelectDefault As Boolean
    ''' <summary>
    ''' Holds the designer's disabled back color so it can be restored when the box is checked
    ''' again.
    ''' </summary>
    Dim DisabledColor As System.Drawing.Color

    Private Sub frmAxesDim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*************************************************************************************
        '   This is the Load subroutine for the frmAxesDim form.
        '*************************************************************************************

        ' The designer's disabled colour is kept before checking the box runs its handler, which
        ' paints the boxes with it.
        DisabledColor = editXaxis.BackColor
        chkSize.Checked = True
        SelectDefault = True

        ' These match the chkSize caption. They are stored here because Accept only writes values
        ' in custom mode.
        SynSeisMod.xAxisIn = 5.5
        SynSeisMod.yAxisIn = 3.5
    End Sub

    ''' <summary>
    ''' Cancel leaves xAxisIn and yAxisIn at the suggested sizes set during Load. Only ChkErr marks
    ''' the cancel.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        '**********************************************************************************************
        '   This is the Click subroutine for the cmdCancel button.  It flags the cancel in ChkErr
        '   and closes the form.
        '**********************************************************************************************

        SynSeisMod.ChkErr = 1
        Me.Close()

    End Sub

    Private Sub cmdAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        '**************************************************************************************************
        '   This is the Click subroutine for the cmdAccept button.  It puts the size of axes into
        '   public variables.
        '**************************************************************************************************

        Dim TempStr As String

        ' In custom mode both fields must pass before either value is stored, so a rejected entry
        ' never leaves a half-updated size.
        If SelectDefault = False Then

            'For X Axis

            If editXaxis.Text = "" Then
                TempStr = "A value for the X AXIS LENGTH has not been entered!"
                MessageBox.Show(TempStr, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Exit Sub keeps the dialog open so the entry can be corrected.
                Exit Sub
            End If

            ' OrElse stops CSng from running on text that is not numeric. Zero and negative
            ' lengths are rejected.
            If Not IsNumeric(editXaxis.Text) OrElse CSng(editXaxis.Text) <= 0 Then
                TempStr = "An invalid X AXIS LENGTH has been entered!"
                MessageBox.Show(TempStr, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'For Y Axis

            If editYaxis.Text = "" Then
                TempStr = "A value for the Y AXIS LENGTH has not been entered!"
                MessageBox.Show(TempStr, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If Not IsNumeric(editYaxis.Text) OrElse CSng(editYaxis.Text) <= 0 Then
                TempStr = "An invalid Y AXIS LENGTH has been entered!"
                MessageBox.Show(TempStr, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            '  Store the X and Y axis values in public variables located in the SynSeisMod module.

            SynSeisMod.xAxisIn = CSng(editXaxis.Text)  '  X Axis in inches
            SynSeisMod.yAxisIn = CSng(editYaxis.Text)  '  Y Axis in inches

        End If

        ' Accept does not change ChkErr.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Switches between the suggested sizes and editable custom lengths.
    ''' </summary>
    Private Sub chkSize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSize.CheckedChanged
        '**********************************************************************************************
        '   This is the CheckedChanged subroutine for the chkSize checkbox.  It enables or disables
        '   the text boxes for the X and Y axes based on the state of the box.  When it is checked
        '   the text boxes are disabled and the suggested values for the axes are used.  When the
        '   box is unchecked the user can enter whatever values they want.
        '**********************************************************************************************

        If chkSize.Checked = True Then

            '  Disable text boxes

            SelectDefault = True
            editXaxis.Enabled = False
            editYaxis.Enabled = False
            editXaxis.BackColor = DisabledColor
            editYaxis.BackColor = DisabledColor
            lblXaxis.Enabled = False
            lblYaxis.Enabled = False

        Else
            '  Enable text boxes

            SelectDefault = False
            editXaxis.Enabled = True
            editYaxis.Enabled = True
            editXaxis.BackColor = System.Drawing.Color.White
            editYaxis.BackColor = System.Drawing.Color.White
            lblXaxis.Enabled = True
            lblYaxis.Enabled = True

        End If

    End Sub

End Class
