' Event handlers for the composite form: location-text changes trigger a redraw only while
' fZeichnen is set, and closing clears that flag, re-enables the composite menu and toolbar
' entries on the main window, and detaches from fHoroskop.
Imports System.ComponentModel
Imports vb = Microsoft.VisualBasic

Partial Public Class frmComposit
    Inherits System.Windows.Forms.Form

    Dim fZeichnen As Boolean

    Private Sub HandleLocationTextChanged(
            ByVal sender As Object,
            ByVal e As System.EventArgs)

        If fZeichnen Then 'check, ob wirkl. Initialisierung abgeschlossen
            comboRead(OrtID.Text)
            ' _isDirty stays True only while Zeichnung runs.
            _isDirty = True
            Zeichnung()
            _isDirty = False
        End If

    End Sub

    Private Sub HandleFormClosing(
            ByVal sender As Object,
            ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cleared first so text changes during teardown no longer redraw.
        fZeichnen = False
        Dim M = CType(Me.MdiParent, frmMain)
        M.mnuHoroComposit.Checked = False
        M.tbComposit.Pushed = False
        M.tbComposit.Enabled = True
        M.mnuHoroComposit.Enabled = True
        If fHoroskop IsNot Nothing Then
            fHoroskop.fComposit = Nothing
        End If
    End Sub

End Class
