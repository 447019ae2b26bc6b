' Declares the controls and per-instance state of the main form: an iCal calendar section with a
' grid of calendars and add, remove and update buttons, a header text option, a signature picker,
' a progress bar and a background color dialog. The Dispose override releases the component
' container before the base form disposes itself.
Imports TalriTia.Globals
Imports TalriTia.Constants
Imports TalriTia.Func
Imports TalriTia.AddInFunc
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls through Handles clauses, and
    ''' assigning a new control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents tlpiCal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpiCalTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbliCalHeading As System.Windows.Forms.Label
    Friend WithEvents pbiCalDates As System.Windows.Forms.PictureBox
    Friend WithEvents pbiCalInfo As System.Windows.Forms.PictureBox
    Friend WithEvents pnliCal As System.Windows.Forms.Panel
    Friend WithEvents cbInsHeaderText As System.Windows.Forms.CheckBox
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents lblSigTXT As System.Windows.Forms.Label
    Friend WithEvents clSig As TalriTia.MyImageComboBox
    Friend WithEvents btnAppsFromOutl As System.Windows.Forms.Button
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents cdBackgroundColor As System.Windows.Forms.ColorDialog
    Friend WithEvents btnUpdateCalendar As System.Windows.Forms.Button
    Friend WithEvents dgviCalendars As System.Windows.Forms.DataGridView
    Friend WithEvents btnRemoveCalendar As System.Windows.Forms.Button
    Friend WithEvents btnAddCalendar As System.Windows.Forms.Button
    Friend WithEvents dgvcShowDates As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvcDateColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDateTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDateURL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDateipfad As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Startup As Boolean
    Private InitDone As Boolean
    Private CurrMode As String
    Private CurrSigPath As String
    Private CurrCalNum As Integer
    Private RandomGenerator As Random
    Private iCalColors As List(Of Color)

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on an explicit Dispose call (disposing is True)
        ' and only if it was created, because other managed objects must not be touched during
        ' finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs in every case, so the base form releases its own resources even when there is
        ' no component container.
        MyBase.Dispose(disposing)
    End Sub
End Class
