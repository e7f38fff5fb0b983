' Declares a Windows Forms window: its controls, its disposal and its private state fields. The
' constructor calls InitializeComponent, and Dispose releases the component container before the
' base form cleans up. The controls include buttons, labels, text boxes, picture boxes, progress
' bars, timers, a numeric up-down and a menu strip.
Imports System.Net.Http
Imports System.Threading
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RetrieveData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not
            ' during finalization. The container may be Nothing, so it is checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on every path so the base form can release its own resources with the same
            ' disposing flag.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in this class bind to these controls with Handles clauses. Each
    ''' field is Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents btn_Run As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lbl_MainCallAllSpots As Label
    Friend WithEvents lbl_CompCallAllSpots As Label
    Friend WithEvents pb_MainSpots As PictureBox
    Friend WithEvents pb_CompSpots As PictureBox
    Friend WithEvents pb_XsecondsRequery As ProgressBar
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer_PBXsec As System.Windows.Forms.Timer
    Friend WithEvents grp_Main As GroupBox
    Friend WithEvents grp_Comp As GroupBox
    Friend WithEvents txt_RowCountMainSpots As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lbl_TimeMainCallSpots As Label
    Friend WithEvents lbl_TimeCompCallSpots As Label
    Friend WithEvents txt_RowCountCompSpots As TextBox
    Friend WithEvents lbl_TimeMainCallReporters As Label
    Friend WithEvents txt_RowCountMainReporters As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents pb_MainReporters As PictureBox
    Friend WithEvents lbl_TimeCompCallReporters As Label
    Friend WithEvents txt_RowCountCompReporters As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents pb_CompReporters As PictureBox
    Friend WithEvents lbl_TimeMainCallAzimData As Label
    Friend WithEvents txt_RowCountMainAzimData As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents pb_MainAzimData As PictureBox
    Friend WithEvents lbl_TimeCompCallAzimData As Label
    Friend WithEvents txt_RowCountCompAzimData As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents pb_CompAzimData As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lbl_TimeSpotsPerSlotMain As Label
    Friend WithEvents txt_SpotsPerSlotMain As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents pb_SpotsPerSlotMain As PictureBox
    Friend WithEvents lbl_TimeSpotsPerSlotComp As Label
    Friend WithEvents txt_SpotsPerSlotComp As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents pb_SpotsPerSlotComp As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txt_Startdate As TextBox
    Friend WithEvents txt_EndDate As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txt_Endtime As TextBox
    Friend WithEvents txt_Starttime As TextBox
    Friend WithEvents Label18 As Label
    ''' <summary>
    ''' NumericUpDown exposes its setting as a Decimal Value.
    ''' </summary>
    Friend WithEvents ud_refreshRate As NumericUpDown
    Friend WithEvents pb_Minimizing As ProgressBar
    Friend WithEvents lbl_Minimizing As Label
    Friend WithEvents Timer_MinimizePB As System.Windows.Forms.Timer
    Friend WithEvents lbl_MainReprSortSpotCount As Label
    Friend WithEvents txt_MainSortSpotCount As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents pb_MainSortSpotCount As PictureBox
    Friend WithEvents Timer_Close As System.Windows.Forms.Timer
    Friend WithEvents Timer_checkAllTablesReady As System.Windows.Forms.Timer
    Friend WithEvents txt_hamBand As TextBox
    Friend WithEvents Frequency As Label
    Friend WithEvents btn_AutoMinimizeOn As Button

    Dim running As Boolean = False
    Dim requestcount As Integer = 0
    Dim outputcount As Integer = 0
    ''' <summary>
    ''' Field initializers run inside New before InitializeComponent, so this instance already
    ''' exists when the constructor body starts.
    ''' </summary>
    Dim WQ As New Class_Create_WSPR_queries
    Private mySqlStr As String
    Private tmpCall As String
    Private tmpQra As String
    Dim activityPeriod As Integer

    Dim allTablesReady As Boolean = True

    ''' <summary>
    ''' No instance is created here; the field stays Nothing until code assigns a
    ''' CancellationTokenSource.
    ''' </summary>
    Dim cts As CancellationTokenSource
    ''' <summary>
    ''' A field without an As clause is typed Object, so this holds a boxed Integer 10.
    ''' </summary>
    Dim maxTry = 10

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
