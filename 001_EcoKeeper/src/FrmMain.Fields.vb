' Holds the shared state of the main form: display colours, counters, measurement date and time
' strings, text encodings, byte buffers for LAN data, and a gdi32 BitBlt import for screen hard
' copies. It also holds the constructor and the Dispose override. Every field is initialised when
' the form object is created, before InitializeComponent runs in the constructor.
Imports System.ComponentModel
Imports System.Text
Imports System.Runtime.InteropServices      'DLL Importを使用する際
Imports System.Net.Sockets
Imports System.Drawing.Printing
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private Const C_Me As String = "EcoKeeperWatcher"
    Private Const C_Me_Monitor As String = "EcoKeeperViewer"
    Private Const C_MAX_KIRIKAENo As Integer = 5

    Private Loc_ToolStripBackColor As Color = Color.FromArgb(0, 0, 190)

    Private Const C_ECOKEPPER_HEADER As String = "#ECOKEEPER#"

    Private Loc_COMDEF_COLORSTATUS_OFF_ONLINE As Color = Color.FromArgb(160, 160, 160)
    Private Loc_COMDEF_COLORSTATUS_OFF_ONLINE2 As Color = Color.FromArgb(160, 160, 160)
    Private Loc_COMDEF_COLORSTATUS_OFF_OFLINE As Color = Color.FromArgb(255, 255, 255)
    Private Loc_COMDEF_COLORSTATUS_OFF_WORK As Color = Color.White

    Private Loc_tmrSendCommandCnt As Long = 0

    Private Loc_LastGetMinute As Integer = -1

    Public Loc_MeasureDate As String = ""
    Public Loc_MeasureTime As String = ""
    Private Loc_FormerMeasureDate As String = ""
    Private Loc_FormerMeasureTime As String = ""

    Private Loc_FormerMeasure_1 As String = ""
    Private Loc_FormerMeasure_2 As String = ""
    Private Loc_SendSequence As Integer = 0

    ''' <summary>
    ''' GetEncoding("utf-16") gives little-endian UTF-16. Both encoding objects are created once per
    ''' form and reused by its members.
    ''' </summary>
    Private G_encUni As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-16")
    Private G_encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift-jis")

    'LAN通信用のデータ

    Private Loc_lByte As New List(Of Byte)()
    ''' <summary>
    ''' These are growable byte buffers for the LAN data. They start empty and last as long as the
    ''' form does.
    ''' </summary>
    Private Loc_lByte2 As New List(Of Byte)()

    '画面ハードコピー用

    <DllImport("gdi32.dll", EntryPoint:="BitBlt")>
    Private Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function
    ''' <summary>
    ''' SRCCOPY is the BitBlt raster operation that copies the source rectangle straight to the
    ''' destination, with no blending.
    ''' </summary>
    Private Const SRCCOPY As Integer = &HCC0020

    Private Loc_COL_BTNOFF As Color = Color.Lime
    Private Loc_COL_BTNON As Color = Color.Yellow

    Private Loc_ReceivedPacket As Integer = 0 ' 0:OFF 1:送信したパケットが有効だった

    Private Loc_Connecting As Integer = 0

    Private Loc_TimeOutCounter As Integer = C_MINCNT_BYSEC

    Private Loc_TimeOutCounter2 As Integer = C_45SECCNT

    ''' <summary>
    ''' These are the data counts for past data: 7 per week, and 31 each for month and for
    ''' difference data.
    ''' </summary>
    Private Const C_PASTDATA_NUMDATA_WEEK As Integer = 7
    Private Const C_PASTDATA_NUMDATA_MONTH As Integer = 31

    Private Const C_PASTDATA_NUMDATA_DIFF As Integer = 31

    ''' <summary>
    ''' -1 marks "no mode shown yet" (also set when a language change rebuilds the grid). A VB enum
    ''' variable can hold a value that is not a declared member, so this matches no real mode.
    ''' </summary>
    Private Loc_LastTimeMode As BtnMenu = CType(-1, BtnMenu)

    Private C_HEADER_RECV As String = "RECV:"
    Private C_HEADER_SEND As String = "SEND:"

    ''' <summary>
    ''' InitializeComponent builds the designer's controls. Any code that touches controls must run
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only when called through Dispose(), not from the finalizer. Components
        ' stays Nothing if the designer added no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths, so the base Form always releases its own handle and controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
