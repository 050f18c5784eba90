' Handles a draw-request event by calling Zeichnung, ignoring the sender and event arguments.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports vb = Microsoft.VisualBasic
Imports dbAutoTrack.PDFWriter

Partial Public Class frmSynastrie
    Inherits System.Windows.Forms.Form
    Private Sub OnDrawRequested(ByVal sender As System.Object, ByVal e As EventArgs)

        ' Each time the event is raised, Zeichnung runs exactly once.
        Zeichnung()

    End Sub

End Class
