Imports System.Globalization
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Math
Imports dbAutoTrack
Imports System.Drawing.Imaging


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTransit
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class attach to these controls' events
    ''' through Handles clauses. Assigning a new instance to one of these fields moves those
    ''' handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cbJahr As System.Windows.Forms.ComboBox
    Friend WithEvents cbMonat As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tb0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb30 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb45 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb60 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb90 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb120 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb135 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb150 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb180 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tballe As System.Windows.Forms.ToolBarButton
    Friend WithEvents sepAsp As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl20 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents plAlle As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Druckansicht As System.Windows.Forms.ToolBarButton
    Friend WithEvents Drucken As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbPDF As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Zeitzone As System.Windows.Forms.TextBox
    Friend WithEvents Zone_OW As System.Windows.Forms.TextBox
    Friend WithEvents DeltaGMT As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbTabelle As System.Windows.Forms.ToolBarButton
    Friend WithEvents PlAC As System.Windows.Forms.ToolBarButton
    Friend WithEvents PlMC As System.Windows.Forms.ToolBarButton
    Friend WithEvents RadixHaus As System.Windows.Forms.ToolBarButton

    Public fHoroskop As frmHoroskopdaten
    Public lastPlanet As Double
    ''' <summary>
    ''' A Boolean field starts as False, so blnLoaded reads False until code assigns it.
    ''' </summary>
    Dim blnLoaded As Boolean
    Dim intValue1 As Integer, intValue2 As Integer, intValue3 As Integer
    Dim intValue4 As Integer, intValue5 As Integer
    Dim objValue As Object
    ''' <summary>
    ''' datValue starts as the default Date, midnight on 1 January of year 1, not Nothing.
    ''' </summary>
    Dim datValue As Date
    Dim strValue1 As String, strValue2 As String
    Dim dblValue1 As Double
    Dim dblValue2 As Double
    ''' <summary>
    ''' cultureInfo is Nothing until it is assigned, so reading its members before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim cultureInfo As System.Globalization.CultureInfo

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing unless the designer added a component that needs it. When
            ' disposing is False, this call comes from the finalizer, where other managed objects
            ' must not be touched, so only the True path releases them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in the Finally block so the form's own handle and child controls are still
            ' released if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
