Imports System.IO
Imports System.IO.Ports
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the form's non-visual components, such as the timers. In the Windows Forms designer
    ''' pattern they are added here so they are disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblG5LogStatus As Label
    ''' <summary>
    ''' Same range rule as pbUploadProgress: Value outside Minimum and Maximum throws.
    ''' </summary>
    Friend WithEvents pbG5Log As ProgressBar
    ''' <summary>
    ''' These two options are exclusive only if they share one parent container.
    ''' </summary>
    Friend WithEvents rbG5View_Range As RadioButton
    Friend WithEvents rbG5View_All As RadioButton
    ''' <summary>
    ''' Setting Value outside MinDate and MaxDate throws. Nothing in the control keeps dtpG5_From
    ''' earlier than dtpG5_To, so any order check has to be done in code.
    ''' </summary>
    Friend WithEvents dtpG5_To As DateTimePicker
    Friend WithEvents lblG5RangeTo As Label
    Friend WithEvents dtpG5_From As DateTimePicker
    Friend WithEvents lblG5RangeFrom As Label
    Friend WithEvents butG5RangeApply As Button

    ''' <summary>
    ''' String fields start as Nothing. Inside a Form, Left and Right name the form's own
    ''' properties, which is why string functions here go through the VB alias, as in VB.Left.
    ''' </summary>
    Private strRcvData As String
    Private strSentData As String
    Private blnNeedConfig As Boolean
    ''' <summary>
    ''' A Date field starts at DateTime.MinValue until assigned.
    ''' </summary>
    Private dtTimeStamp As Date
    Private strNeedConfigIDs As String
    Private strWriteConfigIDs As String
    Private strSetRelayIDs As String
    Private strAppDataFolder As String
    ''' <summary>
    ''' Arrays start as Nothing. UBound or indexing before a ReDim throws, so each of these must be
    ''' allocated before first use.
    ''' </summary>
    Private strASCII() As String
    Private strG5Log() As String
    ''' <summary>
    ''' Nothing until allocated, like the arrays above. Reading its bounds first throws.
    ''' </summary>
    Private G5Log() As G5Log_Def
    Private LinkPartner() As LinkPartner_Def
    ''' <summary>
    ''' Shares its element type with LinkPartner but is a separate array. Allocating one does not
    ''' allocate the other.
    ''' </summary>
    Private LinxAPs() As LinkPartner_Def
#Region "Debugging Statistics"
    ''' <summary>
    ''' All counters in this region start at zero. Integer arithmetic in Visual Basic is
    ''' overflow-checked by default, so a counter incremented past 2,147,483,647 raises an
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Private intDebugTotalXmits As Integer                                           'total attempts to xmit
    Private intDebugTotalXmitsFirstTry As Integer                                   'number of first time LNX transmissions VCAT sends
    Private intDebugTotalXmitsLogged As Integer                                     'number of messages recorded by VPX-BSE
    Private intDebugTotalXmitsACKd As Integer                                       'total number ACK'd transmissions by LNX
    Private intDebugTotalXmitsFirstTryACKd As Integer                               'number of ACK'd First try
    Private intDebugTotalXmitsLoggedACKd As Integer                                 'number of ACK'd and recorded transmisisons
    Private intDebugTotalXmitsFirstTryFAIL As Integer                               'number of failed xmit attempts, first try, but we were already awake
    Private intDebugTotalXmitWakeUp As Integer                                      'number of times our wakeup pulse generated a an error, but we sent a first try message
    Private intDebugWiFiJoinErr As Integer                                          'number of times Lantronix WiFi failed to join
    ''' <summary>
    ''' These flags start as False until code sets them. That matches the assumption in the comment
    ''' on blnIsVPC_Log.
    ''' </summary>
    Private blnXmitDetect As Boolean                                                'flag if we waiting for an xmit
    Private blnDidJoin As Boolean                                                   'flag if we are joined in the next ReturnFromSleep test
    Private blnXmitIsFirst As Boolean                                               'flag if our xmit was a first time try, assumed
    Private blnIsVPC_Log As Boolean                                                 'flag if the input file is a VPC log, we assume not, and set the flag if it is a VPC log
    Private strSNs_and_LinkPartners As String                                       'string to store SNs and Link partners between xmits
    ''' <summary>
    ''' As a Double, dividing it by a zero count gives Infinity or NaN rather than raising an
    ''' exception, so a zero sample count shows up as an odd value, not an error.
    ''' </summary>
    Private dblSniffStat As Double                                                  'used for averaging statistics over a log
#End Region

#Region "Baud Selection"
    ''' <summary>
    ''' At 10 bits per byte (start, 8 data, stop) this is 11,520 bytes per second, or about 0.087 mS
    ''' per byte. The port's BaudRate has to match the device's rate exactly, or the bytes arrive
    ''' garbled.
    ''' </summary>
    Private Const BAUD_VPX_115K As Integer = 115200
    ''' <summary>
    ''' At 10 bits per byte this is 1,920 bytes per second, six times slower than the 115200 rate.
    ''' Timeouts sized for the faster rate can expire early here.
    ''' </summary>
    Private Const BAUD_QUAROTRA_19K As Integer = 19200
    ''' <summary>
    ''' At 10 bits per byte this is 5,760 bytes per second, half the 115200 rate.
    ''' </summary>
    Private Const BAUD_LINX_57K As Integer = 57600
#End Region
End Class
