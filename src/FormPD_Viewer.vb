' Declares the controls and state fields of a designer-partial Windows Forms class, together with
' its constructor and Dispose override. The fields hold menu items, status colours, pen and mouse
' state, ADODB activity records, fixed-size per-activity arrays, and off-screen bitmaps with their
' Graphics objects. The constructor builds the designer controls, and Dispose releases the
' components container before the base form.
Imports ADODB.DataTypeEnum
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormPD_Viewer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BackgroundToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PixelDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PixelsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PixelsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProjectMonitorUsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Variables"
    Private currentPenWidth As Integer = 1
    Private lastX, lastY As Integer
    Private tempHold As Boolean = False
    ''' <summary>
    ''' Built once when the field initializers run; underscores separate the parts, and the day,
    ''' month and year are joined with hyphens and not zero-padded.
    ''' </summary>
    Private saveFileName As String = "OBVOBEX_" & projectID & "_" & viewType & "_" & currentDate.Day & "-" & currentDate.Month & "-" & currentDate.Year
    Private isSideBarHidden, isActivitiesHidden As Boolean
    Private LastMX, LastMY As Double
    Private outputImage As Image
    Private aheadPlannedStart, aheadPlannedFinish As Date
    Private dur1, dur2 As TimeSpan
    ''' <summary>
    ''' Default colours for each state, changeable at run time; the background defaults to black.
    ''' </summary>
    Private progressingColor As Color = Color.Yellow, completedColor As Color = Color.LightGreen, pendingColor As Color = Color.Gray, _
    delayedColor As Color = Color.Red, backgroundColor As Color = Color.Black, siteColor As Color = Color.Gray, _
    zonesColor As Color = Color.Gray
    Private isToFlashProgressing As Boolean
    ''' <summary>
    ''' Rubber-band selection state: the flag plus the press, release and current mouse points.
    ''' </summary>
    Private _bRubberBandingOn As Boolean = False
    Private _pClickStart As Point = New Point
    Private _pClickStop As Point = New Point
    Private _pNow As Point = New Point

    Private thisActivities As New ADODB.Recordset
    Private viewType As String = "DD"
    ''' <summary>
    ''' VB array bounds are inclusive, so each of these arrays holds 1001 entries, indexed 0 to
    ''' 1000.
    ''' </summary>
    Private activityCount(1000) As Integer
    Private actualActivityCount(1000) As Integer
    Private mouseX, mouseY As Integer
    Private dur As TimeSpan
    Private showBackground As Boolean
    Private isToShowBoundary As Boolean
    Private thisFilter As String
    Private XScale As Single
    Private originXoffset, originYoffset As Double
    ''' <summary>
    ''' Off-screen bitmaps have fixed pixel sizes that do not follow the form size.
    ''' </summary>
    Private thisBitmap As New Bitmap(1400, 1000)
    Private thisBitmap0 As New Bitmap(1400, 1000)
    Private activityBitmap As New Bitmap(2020, 1000)
    ''' <summary>
    ''' These Graphics fields stay Nothing until they are created for their bitmaps, so drawing code
    ''' must not run before that.
    ''' </summary>
    Private activityG, thisG, thisG0 As Graphics
    Private flashFrame0 As Boolean
    Private isLoaded As Boolean = False

    Private numOfActivitiesToShow As Integer
    Private ActHeight As Integer = 20
    Private lastActivityCount As Integer

    Private ActIDDisplayed(1000) As String
    ''' <summary>
    ''' Holds only 101 flags (0 to 100), unlike the 1001-entry ID array above, so an index above 100
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Private ActIDSelected(100) As Boolean
    Private clickActivityIndex As Integer
    Private actualStart, actualFinish As Date
    Private the_Font As Font
    Private string_format As New StringFormat
    Private barScale As Single
    Private x1, y1, x2, y2 As Integer
    Private newCx, newCy As Double
    Private newCx1, newCy1 As Double
    Private newCx2, newCy2 As Double
    Private mouseClickMode As String
    Private ActivityIDClicked As String
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only on an explicit Dispose call, not during
        ' finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
