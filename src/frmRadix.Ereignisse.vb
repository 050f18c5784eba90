' Event handlers for the chart form: while the form is active, a refresh applies the place label's
' text and redraws; on closing, it resets the main window's menu item and toolbar button and drops
' the horoscope form's link to it.
Partial Public Class frmRadix
    Inherits System.Windows.Forms.Form

    Private Sub RefreshRadix(ByVal sender As Object, ByVal e As System.EventArgs)
        If _radixActive Then
            Ort(placeIdLabel.Text)
            ' The flag is True only for the duration of the Zeichnung call.
            _isRedrawing = True
            Zeichnung()
            _isRedrawing = False
        End If
    End Sub

    Private Sub OnRadixClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cleared first, so refreshes that arrive afterwards skip the redraw.
        _radixActive = False
        With CType(MdiParent, frmMain)
            .mnuRadix.Checked = False
            .tbRadix.Pushed = False
            .tbRadix.Enabled = True
            .mnuRadix.Enabled = True
        End With
        ' The horoscope form may not exist, so the guard avoids touching a missing reference.
        If Not fHoroskop Is Nothing Then
            fHoroskop.fRadix = Nothing
        End If
    End Sub

End Class
