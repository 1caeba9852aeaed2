Imports System.IO.Ports

Imports LCR_CIL.LCR_COMMANDS

Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

#Region " Class Global Variables"
    Dim timerBusy As Boolean = False
    Dim firstComponentToTest As Integer = 0
    Public pauseMITestFlag As Boolean = False
    '-----------------------------------
    ' Com port communication error flag
    '-----------------------------------
    Private COM_ERR As Boolean = False
    Private STARTED As Boolean = False
    Private _lcrInterface As LCR_INTERFACE = New LCR_INTERFACE() ' instance of the communication interface class

    Private m_MIConfigs As Newtonsoft.Json.Linq.JObject = New Newtonsoft.Json.Linq.JObject


    ''' <summary>
    ''' Declared without As, so these fields are typed Object and hold a boxed Color; using them
    ''' where a Color is expected relies on late binding or a cast.
    ''' </summary>
    Private GUI_ScrBg_INFO = Color.Orange
    Private GUI_ScrBg_IDLE = Color.DimGray
    Private GUI_ScrBg_PASS = Color.Green
    Private GUI_ScrBg_FAIL = Color.Red

    Private fGraphicInterface As frmGraphicInterface = New frmGraphicInterface

    Private initialRawCount As Integer = 0
    Private creatingMidProfile As Boolean = False
    Private myMessageVisible As Boolean = False
    Private componentSaved As Boolean = False
    Private sysAutosetConfirm As Boolean = False
    Private formLoaded As Boolean = False

#End Region

    Private pd_case As Byte = 0
    Private holdLoggingFlag As Boolean = False
    Private m_filter_value1 As Single = 0
    Private m_filter_value2 As Single = 0
    'temp vars

    ' raw data

    Private m_value As Single = 0 ' temporary variable to be used in any branch of the test function
    ' reference
    Private m_ref_value As Single = 0
    Private m_ref_value_R As Single = 0
    Private m_ref_value_L As Single = 0
    Private m_ref_value_C As Single = 0
    Private m_ref_value_Z As Single = 0
    ' extra data
    ''' <summary>
    ''' Tolerances are stored as fractions, not percents, so 5.0 / 100 = 0.05 stands for 5 %; the
    ''' entries run from 0.5 % to 30 % in ascending order.
    ''' </summary>
    Dim GET_Tolerance() As Single = {0.5 / 100, 1.0 / 100, 5.0 / 100, 10.0 / 100, 20.0 / 100, 30.0 / 100}
    Dim GET_CON_TH() As Single = {100, 500, 1000, 10000, 100000, 1000000}
    'read flags

    Public isNewSortResult As Boolean = False
    Dim isUpdateSortTable As Boolean = False

    Private m_reference As Single = 0

    ''' <summary>
    ''' Starts at -1, below any valid zero-based index.
    ''' </summary>
    Private mIcomponentIndex As Integer = -1
    Private doUpdateDataView As Boolean = False

    Private useVisualProfile As Boolean = False
    Private mcidTestFlag As Boolean = False
    Private mcidTestStatus As Byte = 0
    ' GUI event variables
    Dim GUI_Message_timer As Integer = 0
    Dim GUI_Rec_Max As Single = 0
    Dim GUI_Rec_Min As Single = 0
    Dim GUI_Rec_Aver As Single = 0
    Dim GUI_Rec_Count As Integer = 0
    Dim GUI_Rec_Type As Integer = 0
    Dim GUI_PassValue As String = ""
    Dim recordingInProgress As Boolean = False
    ''' <summary>
    ''' Starts at -1, so no real tab index matches it at first.
    ''' </summary>
    Dim prevTabControlIndex As Integer = -1

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False the call comes from finalization, so other managed objects
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
