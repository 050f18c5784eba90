' Handles the form's events: a location ID change reapplies that location and redraws while auto
' redraw is on, and closing resets the parent window's entry and unlinks the horoscope form.
Imports System.ComponentModel

Partial Public Class frmCombin
    Inherits System.Windows.Forms.Form

    Private _autoRedraw As Boolean

    Private Sub HandleOrtIdChanged(sender As Object, e As EventArgs)
        If _autoRedraw Then
            SetOrt(OrtID.Text)
            ' The flag is set only for the duration of the Zeichnung call.
            _isDrawing = True
            Zeichnung()
            _isDrawing = False
        End If
    End Sub

    Private Sub HandleFormClosing(sender As Object, e As CancelEventArgs)
        ' Assumes this form is an MDI child of frmMain; without an MDI parent, the next line
        ' throws.
        Dim parent As frmMain = MdiParent
        parent.mnuCombin.Checked = False
        parent.tbCombin.Pushed = False
        parent.tbCombin.Enabled = True
        parent.mnuCombin.Enabled = True
        If Not fHoroskop Is Nothing Then
            fHoroskop.fCombin = Nothing
        End If
    End Sub

End Class
