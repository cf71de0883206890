''' <summary>
''' Dialog for editing the account expiry held in frmMain.ADAccountExpires as a Windows file-time
''' integer. On load the value becomes ExpireDate, which picks the "never" or "expires" radio button
''' and the date shown. The date picker and month calendar copy each other's value, and the adjust
''' button shifts the date by whole days, months or years. OK writes the chosen date plus one day
''' back as a file time, or 0 for never; the form shows one day less than the stored value, so an
''' untouched OK keeps the same date.
''' </summary>
Public Class frmExpire

    Public ExpireDate As DateTime
    Public NewDate As DateTime

    Private Sub calExpire_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calExpire.DateSelected
        dtpExpire.Value = calExpire.SelectionStart
    End Sub

    Private Sub frmExpire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '================================================================================================
        ' This event is called when the load event is fired.
        ' 
        '
        ' Setup the form.
        '
        '================================================================================================
        If frmMain.ADAccountExpires <= 2650151808000000000 Then
            ' Only values up to this fixed limit are converted; anything larger is treated like no
            ' expiry.
            ExpireDate = DateTime.FromFileTime(frmMain.ADAccountExpires)
        Else
            ' FromFileTime(0) converts back to a file time of 0, which the test below reads as
            ' "never".
            ExpireDate = DateTime.FromFileTime(0)
        End If

        cboUnits.SelectedIndex = 0

        If ExpireDate.ToFileTime <> 0 Then
            rdoAccountExpires.Checked = True
            EnableCalendars(True)
            ' Shown one day earlier; btnOK adds the day back, e.g. a stored 10th displays as the
            ' 9th.
            dtpExpire.Value = ExpireDate.AddDays(-1)
        Else
            rdoNever.Checked = True
            EnableCalendars(False)
            dtpExpire.Value = Now()

        End If
    End Sub

    Private Sub dtpExpire_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpExpire.ValueChanged
        ' Keeps the calendar in step with the picker, the mirror of calExpire_DateSelected.
        calExpire.SelectionStart = dtpExpire.Value
    End Sub

    Private Sub btnNever_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dtpExpire.Value = Now
        calExpire.SelectionStart = Now
        frmMain.ADAccountExpires = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.None
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '================================================================================================
        ' This event is called when the user clicks on the OK button in the form.
        '
        '
        '================================================================================================
        If rdoAccountExpires.Checked Then
            NewDate = dtpExpire.Value.AddDays(1)
        End If
        If rdoNever.Checked Then
            NewDate = DateTime.FromFileTime(0)
        End If
        ' A "never" choice stores 0 here.
        frmMain.ADAccountExpires = NewDate.ToFileTime
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Dispose()
    End Sub

    Private Sub buttonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        '================================================================================================
        ' This event is called when the user clicks on the adjustment button in the form.
        '
        '
        '================================================================================================
        Dim d As DateTime = dtpExpire.Value

        ' An unmatched item leaves d unchanged; days may be fractional, while months and years are
        ' rounded to whole numbers by Convert.ToInt32.
        Select Case cboUnits.SelectedItem
            Case "Days"
                d = d.AddDays(Convert.ToDouble(numUnits.Value))
            Case "Months"
                d = d.AddMonths(Convert.ToInt32(numUnits.Value))
            Case "Years"
                d = d.AddYears(Convert.ToInt32(numUnits.Value))
        End Select
        dtpExpire.Value = d
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Turns all date-entry controls on or off together.
    ''' </summary>
    Private Sub EnableCalendars(ByVal toggle As Boolean)
        dtpExpire.Enabled = toggle
        calExpire.Enabled = toggle
        btnAdd.Enabled = toggle
        numUnits.Enabled = toggle
        cboUnits.Enabled = toggle
    End Sub

    Private Sub rdoNever_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNever.CheckedChanged
        ' Both radio buttons fire on each switch, so only the one becoming checked acts.
        If sender.checked = True Then
            EnableCalendars(False)
        End If
    End Sub

    Private Sub rdoAccountExpires_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAccountExpires.CheckedChanged
        If sender.checked = True Then
            EnableCalendars(True)
        End If
    End Sub
End Class
