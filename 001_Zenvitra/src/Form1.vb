<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call. On the finalizer path
        ' (disposing = False) other managed objects must not be touched, and components stays
        ' Nothing when the designer added nothing to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the window handle and child controls are released
        ' even when there is no components container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents TableLayoutPanelConsoles As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelConsoles As System.Windows.Forms.Panel
    Friend WithEvents StatusStripConsoles As System.Windows.Forms.StatusStrip
    Friend WithEvents TSSBDevice As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripStatusLabelSpacer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelCloseConsole As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PanelSide As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tableLayoutPan As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonDevs As System.Windows.Forms.Button
    Friend WithEvents PanelDevs As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents tsbPortScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiPortScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbEditIconProps As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox

#Region "Variables_And_declarations"

    'app stuff'
    'arr of available devices. terminal repres. devices, PC repres stations with consoles
    'a PC with no consoles is a switch (new logic)
    Dim dtResults As DataTable
    'added 8.2009
    Dim WithEvents myScanner As clsScanner
    Dim MAClist As ArrayList
    Dim expertModeBump As Integer
    Dim pointA As PointF
    Dim pointClicked As PointF, pointTemp As PointF, pointBall As PointF
    Dim speed, radians As Double
    Dim rotangle As Double
    Public showLinkers As Boolean
    ''' <summary>
    ''' Every name here is an Integer, including ConnTimer. Each octet field can hold values outside
    ''' 0 to 255, so range checks fall to whoever assigns it.
    ''' </summary>
    Dim ConnTimer, octet1, octet2, octet3, octet4 As Integer
    Dim br_LastX, br_LastY, br_NowX, br_NowY, intConns As Integer
    ''' <summary>
    ''' In one Dim, each name takes the type of the next As to its right. Here temp is SizeF, and
    ''' temp2, temp3, ipub and testxas are all Integer.
    ''' </summary>
    Dim temp As SizeF
    Dim temp2 As Integer
    Dim temp3 As Integer
    Dim ipub As Integer
    ''' <summary>
    ''' Both flags start False, so a new form counts as unsaved until something sets mapSaved.
    ''' </summary>
    Public mapSaved As Boolean, br_Drawing As Boolean
    Public LocPanelLeft As Boolean
    ''' <summary>
    ''' Bitmap, Graphics and Pen are not components and cannot be held by the components container.
    ''' Dispose above never releases these fields, so each one needs its own Dispose call.
    ''' </summary>
    Dim exp_Bitmap As Bitmap, br_Bitmap As Bitmap, m_Bitmap As Bitmap
    Dim grid_Bitmap As Bitmap, arrowdown As Bitmap, arrowup As Bitmap
    Dim exp_Graphics, br_Graphics, grid_Graphics As Graphics
    ''' <summary>
    ''' A GraphicsState can only be restored on the same Graphics whose Save call produced it.
    ''' Passing it to another of the Graphics fields is not valid.
    ''' </summary>
    Dim rotState As Drawing2D.GraphicsState
    ''' <summary>
    ''' This declaration splits into Integer (yoffset, trTTL, trTimeout), Boolean (trFragment),
    ''' String (trTarget) and Boolean (trAddressNearestIntf, trScanTarget).
    ''' </summary>
    Dim yoffset, trTTL, trTimeout As Integer, trFragment As Boolean, trTarget As String, _
        trAddressNearestIntf, trScanTarget As Boolean
    Dim pingScanning As Boolean
    Dim discoverCount, W As Integer
    Dim dragCursor As System.Windows.Forms.Cursor
    Dim bmapCursor As Bitmap
    'map
    ''' <summary>
    ''' Until it is assigned, the size is 0 x 0. A bitmap created from it would fail.
    ''' </summary>
    Public sizeNewDoc As Size
    ''' <summary>
    ''' Until it is assigned, this holds Color.Empty, which has alpha 0. It is not black.
    ''' </summary>
    Public colMapColor As Color
    Public strMapTitle As String
    Public fntMapTitle As Font
    Public fntfamMapTitle As String
    ''' <summary>
    ''' Font sizes are Single, but this field is a Short. A value such as 8.25 is stored as 8, and
    ''' 8.5 rounds to the even 8, so fractional sizes do not survive.
    ''' </summary>
    Public fntszMapTitle As Short
    ''' <summary>
    ''' This starts as an all-zero rectangle until it is assigned.
    ''' </summary>
    Private rectMapTitle As Rectangle
    Public strMapDescr As String
    Public strMapVer As String
    Public strMapCompany As String
    Public strMapAuthor As String
    Private xRow As MapFile.ConnectionsRow
    Private portRow As DataRow
    Private pointConnCenter As Point, pointPortA As Point, pointPortB As Point

    'orig app stuff
    Public _dtTrafficLog As dsTables.dtTrafficLogDataTable
    ''' <summary>
    ''' intTypeID is declared As String, not as a number. TLID is a Long.
    ''' </summary>
    Dim trafficType As String
    Dim intTypeID As String
    Public fntConnsTitle As Font
    Public fntfamConnsTitle As String
    ''' <summary>
    ''' The same whole-number limit applies to the connection title font size.
    ''' </summary>
    Public fntszConnsTitle As Short
    Public fntPorts As Font
    Public fntfamPorts As String
    ''' <summary>
    ''' The same whole-number limit applies to the port font size.
    ''' </summary>
    Public fntszPorts As Short
    Public fntIconsTitle As Font
    Public fntfamIconsTitle As String
    ''' <summary>
    ''' The same whole-number limit applies to the icon title font size.
    ''' </summary>
    Public fntszIconsTitle As Short
    Private mapFilePath As String
    Private mapFolder As String
#End Region

End Class
