' On closing, clears the active flag, resets the parent window's synastry menu item and toolbar
' button to unchecked and enabled, and closes the connection.
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Public Class frmSynastrie
    Inherits System.Windows.Forms.Form

    Dim _synastrieActive As Boolean

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As CancelEventArgs)
        _synastrieActive = False
        With CType(Me.MdiParent, frmMain)
            .mnuSynastrie.Checked = False
            .tbSynastrie.Pushed = False
            .tbSynastrie.Enabled = True
            .mnuSynastrie.Enabled = True
        End With
        ' The horoscope form's reference to this form is cleared only when that form exists.
        If fHoroskop IsNot Nothing Then fHoroskop.fSynastrie = Nothing
        Connection.Close()
    End Sub
End Class
