Imports LCR_CIL
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    Private components As IContainer
    Friend WithEvents lbMITestFreq As Label
    Friend WithEvents lbMIPrimary As Label
    Friend WithEvents lbComponentDesignator As Label
    Friend WithEvents cbMITestVoltage As ComboBox
    Friend WithEvents cbMIFreq As ComboBox
    Friend WithEvents cbMIPrimary As ComboBox
    Friend WithEvents txbMIComponent As TextBox
    Friend WithEvents btMIExport As Button
    Friend WithEvents btAddComponent As Button
    Friend WithEvents cbMITolerance As ComboBox
    Friend WithEvents lbMITolerance As Label
    Friend WithEvents txbMIInputL As TextBox
    Friend WithEvents txbMIInputC As TextBox
    Friend WithEvents lbMIInputNewC As Label
    Friend WithEvents lbMIInputNewR As Label
    Friend WithEvents lbMIInputNewL As Label
    Friend WithEvents txbMIInputR As TextBox
    Friend WithEvents btMIPrevComp As Button
    Friend WithEvents btNewProfile As Button
    Friend WithEvents btHold As Button
    Friend WithEvents ComponentGridView As DataGridView
    Friend WithEvents btStopTest As Button
    Friend WithEvents btStartStopRecording As Button
    Friend WithEvents btDeleteItem As Button
    Friend WithEvents btSaveProfile As Button
    Friend WithEvents txbMIStatus As TextBox
    Friend WithEvents cbMIRUnit As ComboBox
    Friend WithEvents cbMICUnit As ComboBox
    Friend WithEvents cbMILUnit As ComboBox
    Friend WithEvents btTestSelectedComp As Button
    Friend WithEvents lbDeviceModel As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btClearTestResults As Button
    Friend WithEvents btTestAllComponents As Button
    Friend WithEvents btPcbImage As Button
    Friend WithEvents chbProfileLock As CheckBox
    Friend WithEvents btSaveComponent As Button
    Friend WithEvents btPause As Button
    Friend WithEvents lbStatus As Label
    Friend WithEvents btTestDisp As Button

    ''' <summary>
    ''' An unsigned 32-bit field, so it can hold up to 32 separate bit flags.
    ''' </summary>
    Dim msm_setup_flags As UInt32

    Dim m_log_dataTable As DataTable
    Dim temp_dataTable As DataTable
    Dim m_sort_dataTable As DataTable
    Dim m_mid_dataTable As DataTable
    Private defaultImage As Image
    Private isUpdateLCR As Boolean
    Dim currentProfileFileName As String
#Region "Global properties"
    'GUI
    Private GUI_ScreenBackground As Color ' GUI Screen background color
    Private GUI_ScreenBackgroundTout As Int32 ' GUI screen background color timeout
    ''' <summary>
    ''' A Const, so it is fixed at compile time and cannot be changed while the program runs.
    ''' </summary>
    Private Const devMode As Boolean = True
    Public midIsSaveComponent As Boolean

    'Measured Values
    ''' <summary>
    ''' Both names are String; the frequency is held as text, not as a number.
    ''' </summary>
    Private _circuitMode, m_freq As String ' Circuit mode and test frequency
    ''' <summary>
    ''' Nullable so that a quantity with no reading can hold Nothing, kept apart from a real reading
    ''' of 0. All eight names share this type because one As clause covers the whole list.
    ''' </summary>
    Private _resistance, _inductance, _capacitance, _impedance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor As Nullable(Of Single) ' R L C Z Rs Rp D Q values
    ''' <summary>
    ''' Nullable like the primary values, so a missing theta, ESR or DCR stays Nothing instead of
    ''' reading as 0.
    ''' </summary>
    Private m_theta, m_esr, m_dcr As Nullable(Of Single) ' theta, ESR and DCR values
    ''' <summary>
    ''' Both the unit and the pass text are String and start as Nothing, not as an empty string.
    ''' </summary>
    Private m_unit, m_passed As String 'Sort measurement unit, passed
    Private m_ref_value_diff As String
    Private m_ref_unit As String 'Sort reference unit PF
    Private m_ref_freq As String 'Sort reference frequency
    Private m_ref_mode As String 'Sort reference mode
    Private m_ref_voltage As String 'Sort reference voltage
    Private m_ref_tol As String
    Private m_ref_designator As String 'Sort reference component designator
    Private m_datetime As DateTime


    Private tableRowIndex As Integer

    'MCID Testing 

    'GUI Message
    Private GUI_Message, GUI_Message_p, GUI_Message_t As String ' GUI messages
    'Statistics
#End Region

#Region "Constants"
    ''' <summary>
    ''' D_OPEN to D_SHORT give the codes 0 to 3 for the record types listed at GUI_Rec_Type. They
    ''' are Single while GUI_Rec_Type is Int32, so comparing them widens the integer to Single. Both
    ''' sides hold whole numbers, so these small codes still match exactly.
    ''' </summary>
    Const I_MIN As Single = 45
    Const D_OPEN As Single = 0 ' open
    Const D_FRW As Single = 1 ' frw
    Const D_REV As Single = 2 ' rev
    Const D_SHORT As Single = 3 ' short
#End Region

    ''' <summary>
    ''' Both flags are Boolean and start as False.
    ''' </summary>
    Dim _measureTimerWasEnabled, _readTimerWasEnabled As Boolean

End Class
