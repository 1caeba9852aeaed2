''' <summary>
''' Defines bit masks and field codes for packing device settings into 32-bit UInteger words: a
''' measurement setup word, a measurement parameter word that also carries device status, a system
''' information word, and a calibration state. Each MSM_, SYS_INFO_ and CAL_CONFIG_ mask covers one
''' contiguous run of bits, and the codes for a field are small integers already shifted to that
''' run's lowest bit. A word is built by ORing one code per field and read by ANDing with the mask
''' and comparing. For example, MSM_SETUP_DEFAULT &amp;H1B48000 is PHASE_ANGLE_10 &amp;H8000 Or
''' TEST_SPEED_1S &amp;H40000 Or TOLERANCE_10 &amp;H300000 Or CONTINUITY_TH_10 &amp;H1800000, with
''' every other field zero.
''' </summary>
Module LCR_Const
    'measurement setup index
    Public Const MSM_SETUP_MEASUREMENT_TYPE As UInteger = &H7UI         '0,(1),(2)
    ''' <summary>
    ''' Setup masks by bit: measurement type 0-2, primary type 3-5, circuit 6-7, secondary 8,
    ''' frequency 9-11, voltage 12-13, phase angle 14-16, speed 17-19, tolerance 20-22, continuity
    ''' 23-25, state 27-28, buzzer 29, display 30; bits 26 and 31 are in no setup mask.
    ''' </summary>
    Public Const MSM_SETUP_PRIMARY_TYPE As UInteger = &H38UI            '3,4,5
    Public Const MSM_SETUP_CIRCUIT_SETTING As UInteger = &HC0UI         '6,(7)
    Public Const MSM_SETUP_SECONDARY_SETTING As UInteger = &H100UI      '8
    Public Const MSM_SETUP_TEST_FREQ As UInteger = &HE00UI              '9(10,11)
    Public Const MSM_SETUP_TEST_VOLTAGE As UInteger = &H3000UI          '(12),13
    Public Const MSM_SETUP_PHASE_ANGLE As UInteger = &H1C000UI          '(14,15,16)
    Public Const MSM_SETUP_TEST_SPEED As UInteger = &HE0000UI           '(17)18,(19)
    Public Const MSM_SETUP_TOLERANCE As UInteger = &H700000UI           '20,21,22(23,24,25)
    Public Const MSM_SETUP_CONTINUITY As UInteger = &H3800000UI         '26,27,28(29,30,31)
    Public Const MSM_SETUP_STATE As UInteger = &H18000000UI             '33(34)
    Public Const MSM_SETUP_BUZZER As UInteger = &H20000000UI            '35
    Public Const MSM_SETUP_DISPLAY As UInteger = &H40000000UI           '36

    'measurement settings
    'measurement Type
    Public Const MSMS_MEASUREMENT_TYPE_LCR As UInteger = &H0UI
    ''' <summary>
    ''' Type codes are sequential values, not flags: DIODE (3) equals ESR (1) Or DCR (2), so test a
    ''' type with (word And MSM_SETUP_MEASUREMENT_TYPE) = code rather than a nonzero And.
    ''' </summary>
    Public Const MSMS_MEASUREMENT_TYPE_ESR As UInteger = &H1UI
    Public Const MSMS_MEASUREMENT_TYPE_DCR As UInteger = &H2UI
    Public Const MSMS_MEASUREMENT_TYPE_DIODE As UInteger = &H3UI
    Public Const MSMS_MEASUREMENT_TYPE_SORTING As UInteger = &H4UI
    Public Const MSMS_MEASUREMENT_TYPE_RECORDING As UInteger = &H5UI
    Public Const MSMS_MEASUREMENT_TYPE_CONTINUITY As UInteger = &H6UI

    'primary measurement type
    Public Const MSMS_PRIMARY_TYPE_AUTO As UInteger = &H0UI
    ''' <summary>
    ''' Primary codes are 1 to 4 shifted left by 3, e.g. C is &amp;H18 = 3 &lt;&lt; 3; AUTO is a
    ''' zero field.
    ''' </summary>
    Public Const MSMS_PRIMARY_TYPE_R As UInteger = &H8UI
    Public Const MSMS_PRIMARY_TYPE_L As UInteger = &H10UI
    Public Const MSMS_PRIMARY_TYPE_C As UInteger = &H18UI
    Public Const MSMS_PRIMARY_TYPE_Z As UInteger = &H20UI

    'circuit setting
    Public Const MSMS_CIRCUIT_SETTING_AUTO As UInteger = &H0UI
    ''' <summary>
    ''' Series is 1 &lt;&lt; 6 and parallel 2 &lt;&lt; 6; a field with both bits set (&amp;HC0)
    ''' matches no code.
    ''' </summary>
    Public Const MSMS_CIRCUIT_SETTING_SERIES As UInteger = &H40UI
    Public Const MSMS_CIRCUIT_SETTING_PARALLEL As UInteger = &H80UI

    'secondary setting
    Public Const MSMS_SECONDARY_TYPE_RS_RP As UInteger = &H0UI
    Public Const MSMS_SECONDARY_TYPE_D_Q As UInteger = &H100UI

    'test frequency
    Public Const MSMS_TEST_FREQ_AUTO As UInteger = &H0UI
    ''' <summary>
    ''' Frequency codes are 1 to 5 shifted left by 9, e.g. 1 kHz is &amp;H600 = 3 &lt;&lt; 9; field
    ''' values 6 and 7 match no code.
    ''' </summary>
    Public Const MSMS_TEST_FREQ_100HZ As UInteger = &H200UI
    Public Const MSMS_TEST_FREQ_120HZ As UInteger = &H400UI
    Public Const MSMS_TEST_FREQ_1KHZ As UInteger = &H600UI
    Public Const MSMS_TEST_FREQ_10KHZ As UInteger = &H800UI
    Public Const MSMS_TEST_FREQ_100KHZ As UInteger = &HA00UI

    'test voltage
    Public Const MSMS_TEST_VOLTAGE_1000MV As UInteger = &H0UI
    ''' <summary>
    ''' 1000 mV is the zero code, so clearing the voltage field selects it.
    ''' </summary>
    Public Const MSMS_TEST_VOLTAGE_500MV As UInteger = &H1000UI
    Public Const MSMS_TEST_VOLTAGE_200MV As UInteger = &H2000UI

    'test phase angel
    Public Const MSMS_PHASE_ANGLE_AUTO As UInteger = &H0UI
    ''' <summary>
    ''' Angle codes are 1 to 6 shifted left by 14; 45 is &amp;H18000 = 6 &lt;&lt; 14.
    ''' </summary>
    Public Const MSMS_PHASE_ANGLE_5 As UInteger = &H4000UI
    Public Const MSMS_PHASE_ANGLE_10 As UInteger = &H8000UI
    Public Const MSMS_PHASE_ANGLE_15 As UInteger = &HC000UI
    Public Const MSMS_PHASE_ANGLE_20 As UInteger = &H10000UI
    Public Const MSMS_PHASE_ANGLE_30 As UInteger = &H14000UI
    Public Const MSMS_PHASE_ANGLE_45 As UInteger = &H18000UI

    'test speed
    Public Const MSMS_TEST_SPEED_AUTO As UInteger = &H0UI
    ''' <summary>
    ''' Speed codes are 1 to 3 shifted left by 17: 500 ms = 1, 1 s = 2, 2 s = 3.
    ''' </summary>
    Public Const MSMS_TEST_SPEED_500MS As UInteger = &H20000UI
    Public Const MSMS_TEST_SPEED_1S As UInteger = &H40000UI
    Public Const MSMS_TEST_SPEED_2S As UInteger = &H60000UI

    'tolerance
    Public Const MSMS_TOLERANCE_0_5 As UInteger = &H0UI
    ''' <summary>
    ''' Tolerance codes are 1 to 5 shifted left by 20; 10% is &amp;H300000 = 3 &lt;&lt; 20.
    ''' </summary>
    Public Const MSMS_TOLERANCE_1 As UInteger = &H100000UI
    Public Const MSMS_TOLERANCE_5 As UInteger = &H200000UI
    Public Const MSMS_TOLERANCE_10 As UInteger = &H300000UI
    Public Const MSMS_TOLERANCE_20 As UInteger = &H400000UI
    Public Const MSMS_TOLERANCE_30 As UInteger = &H500000UI

    'continuity threshold
    Public Const MSMS_CONTINUITY_TH_0_1 As UInteger = &H0UI
    ''' <summary>
    ''' Threshold codes are 1 to 5 shifted left by 23; 10 is &amp;H1800000 = 3 &lt;&lt; 23.
    ''' </summary>
    Public Const MSMS_CONTINUITY_TH_0_5 As UInteger = &H800000UI
    Public Const MSMS_CONTINUITY_TH_1 As UInteger = &H1000000UI
    Public Const MSMS_CONTINUITY_TH_10 As UInteger = &H1800000UI
    Public Const MSMS_CONTINUITY_TH_100 As UInteger = &H2000000UI
    Public Const MSMS_CONTINUITY_TH_1K As UInteger = &H2800000UI

    'state
    Public Const MSMS_STATE_CLEAR As UInteger = &H0UI
    ''' <summary>
    ''' START is 1 &lt;&lt; 27 and UPDATE 2 &lt;&lt; 27 in the two-bit state field; ORing UPDATE
    ''' onto a word already holding START gives &amp;H18000000, which matches neither, so clear the
    ''' field with the mask before setting a new state.
    ''' </summary>
    Public Const MSMS_STATE_START As UInteger = &H8000000UI
    Public Const MSMS_STATE_UPDATE As UInteger = &H10000000UI

    'buzzer
    Public Const MSMS_BUZ_OFF As UInteger = &H0UI
    ''' <summary>
    ''' Buzzer and display are single bits equal to their masks, so a nonzero And means beep or
    ''' display off, and zero means off or on.
    ''' </summary>
    Public Const MSMS_BUZ_BEEP As UInteger = &H20000000UI

    'display
    Public Const MSMS_DISPLAY_ON As UInteger = &H0UI
    Public Const MSMS_DISPLAY_OFF As UInteger = &H40000000UI

    ' * DEFAULT condition
    ' * DEFAULT measurement_type LCR
    ' * DEFAULT primary_type AUTO
    ' * DEFAULT circuit_setting AUTO
    ' * DEFAULT secondary_setting Rs_Rp
    ' * DEFAULT Auto Test Freq
    ' * DEFAULT Test Voltage 1.0V
    ' * DEFAULT Test Phase Angle 10
    ' * DEFAULT Test Speed 1S
    ' * DEFAULT Tolerance 10%
    ' * DEFAULT continuity_threshold 10
    ' * DEFAULT state CLEAR
    ' * DEFAULT buzz off
    ' * DEFAULT display on

    Public Const MSM_SETUP_DEFAULT As UInteger = &H1B48000UI


    'measurement parameter index
    Public Const MSM_PARAMETER_MEASUREMENT_TYPE = &H7UI
    ''' <summary>
    ''' Parameter masks repeat the setup masks for bits 0-22; DEVICE_STATUS covers bits 23-25, the
    ''' same bits as MSM_SETUP_CONTINUITY in the setup word.
    ''' </summary>
    Public Const MSM_PARAMETER_PRIMARY_TYPE = &H38UI
    Public Const MSM_PARAMETER_CIRCUIT_SETTING = &HC0UI
    Public Const MSM_PARAMETER_SECONDARY_SETTING = &H100UI
    Public Const MSM_PARAMETER_TEST_FREQ = &HE00UI
    Public Const MSM_PARAMETER_TEST_VOLTAGE = &H3000UI
    Public Const MSM_PARAMETER_PHASE_ANGLE = &H1C000UI
    Public Const MSM_PARAMETER_TEST_SPEED = &HE0000UI
    Public Const MSM_PARAMETER_TOLERANCE = &H700000UI
    Public Const MSM_PARAMETER_DEVICE_STATUS = &H3800000UI


    'measurement parameters
    'measurement Type
    Public Const MSMP_MEASUREMENT_TYPE_LCR As UInteger = &H0UI
    Public Const MSMP_MEASUREMENT_TYPE_ESR As UInteger = &H1UI
    Public Const MSMP_MEASUREMENT_TYPE_DCR As UInteger = &H2UI
    Public Const MSMP_MEASUREMENT_TYPE_DIODE As UInteger = &H3UI
    Public Const MSMP_MEASUREMENT_TYPE_SORTING As UInteger = &H4UI

    'primary measurement type
    'note that : The RP is not support at measuring value in F10_LCZ measurement mode
    Public Const MSMP_PRIMARY_TYPE_R As UInteger = &H8UI
    Public Const MSMP_PRIMARY_TYPE_L As UInteger = &H10UI
    Public Const MSMP_PRIMARY_TYPE_C As UInteger = &H18UI
    Public Const MSMP_PRIMARY_TYPE_Z As UInteger = &H20UI

    'circuit setting
    Public Const MSMP_CIRCUIT_SETTING_SERIES As UInteger = &H40UI
    Public Const MSMP_CIRCUIT_SETTING_PARALLEL As UInteger = &H80UI

    'secondary setting
    Public Const MSMP_SECONDARY_TYPE_RS_RP As UInteger = &H0UI
    Public Const MSMP_SECONDARY_TYPE_D_Q As UInteger = &H100UI

    'test frequency
    Public Const MSMP_TEST_FREQ_100HZ As UInteger = &H200UI
    Public Const MSMP_TEST_FREQ_120HZ As UInteger = &H400UI
    Public Const MSMP_TEST_FREQ_1KHZ As UInteger = &H600UI
    Public Const MSMP_TEST_FREQ_10KHZ As UInteger = &H800UI
    Public Const MSMP_TEST_FREQ_100KHZ As UInteger = &HA00UI

    'test voltage
    Public Const MSMP_TEST_VOLTAGE_1000MV As UInteger = &H0UI
    Public Const MSMP_TEST_VOLTAGE_500MV As UInteger = &H1000UI
    Public Const MSMP_TEST_VOLTAGE_200MV As UInteger = &H2000UI


    'test phase angel
    Public Const MSMP_PHASE_ANGLE_5 As UInteger = &H4000UI
    Public Const MSMP_PHASE_ANGLE_10 As UInteger = &H8000UI
    Public Const MSMP_PHASE_ANGLE_15 As UInteger = &HC000UI
    Public Const MSMP_PHASE_ANGLE_20 As UInteger = &H10000UI
    Public Const MSMP_PHASE_ANGLE_30 As UInteger = &H14000UI
    Public Const MSMP_PHASE_ANGLE_45 As UInteger = &H18000UI

    'test speed
    Public Const MSMP_TEST_SPEED_250MS As UInteger = &H20000UI
    ''' <summary>
    ''' Speed codes here differ from the setup word: &amp;H20000 is 250 ms, &amp;H40000 500 ms and
    ''' &amp;H60000 1 s, whereas in the setup word &amp;H40000 means 1 s, so a speed field copied
    ''' between the two words changes meaning.
    ''' </summary>
    Public Const MSMP_TEST_SPEED_500MS As UInteger = &H40000UI
    Public Const MSMP_TEST_SPEED_1S As UInteger = &H60000UI


    'tolerance
    'cause of measurement speed, tolerance over 1% not support
    Public Const MSMP_TOLERANCE_0_5 As UInteger = &H0UI
    Public Const MSMP_TOLERANCE_1 As UInteger = &H0UI
    Public Const MSMP_TOLERANCE_5 As UInteger = &H0UI
    Public Const MSMP_TOLERANCE_10 As UInteger = &H0UI
    Public Const MSMP_TOLERANCE_20 As UInteger = &H0UI
    Public Const MSMP_TOLERANCE_30 As UInteger = &H0UI

    'device status
    Public Const MSMP_STATUS_CLEAR As UInteger = &H0UI
    'note that : when IF Cal function start , the status CLEAR DATA_READY 
    'and DEVICE_START will return to 0.
    Public Const MSMP_STATUS_DATA_READY As UInteger = &H800000UI
    ''' <summary>
    ''' Status values are single bits 23, 24 and 25 inside MSM_PARAMETER_DEVICE_STATUS, so each can
    ''' be tested alone with a nonzero And, unlike the sequential setup codes.
    ''' </summary>
    Public Const MSMP_STATUS_DEVICE_IDLE As UInteger = &H1000000UI
    Public Const MSMP_STATUS_DEVICE_START As UInteger = &H2000000UI


    '	System Information 
    '	DISPLAY_MODE Set LCR meter Display mode 
    '	CONTRAST Set LCD Contrast 
    '	SOUND Buzzer On/Off setting 
    '	TIMEOUT LCD_Timeout setting 
    '	HW_MAJ_V Hardware major version 
    '	HW_MIN_V Hardware minor version 
    '	SW_MAJ_V Software major version 
    '	SW_MIN_V Software minor version 
    '	BAT_LEVEL Battery Level 
    '	BAT_CHARGING Battery charging 
    '	IF_BUSY Device is busy 
    '	PAR_CHANGE Primary Change

    Public Const SYS_INFO_DISPLAY_MODE As UInteger = &H1UI
    ''' <summary>
    ''' Layout: display mode bit 0, contrast 1-4, sound 5, timeout 6-8, HW major 9-10, HW minor
    ''' 11-13, SW major 14-16, SW minor 17-21, battery level 22-25, charging 26; read a number as
    ''' (info And mask) shifted right by the mask's lowest bit, e.g. SW_MIN_V shifts by 17 and
    ''' yields 0 to 31.
    ''' </summary>
    Public Const SYS_INFO_CONTRAST As UInteger = &H1EUI
    Public Const SYS_INFO_SOUND As UInteger = &H20UI
    Public Const SYS_INFO_TIMEOUT As UInteger = &H1C0UI
    Public Const SYS_INFO_HW_MAJ_V As UInteger = &H600UI
    Public Const SYS_INFO_HW_MIN_V As UInteger = &H3800UI
    Public Const SYS_INFO_SW_MAJ_V As UInteger = &H1C000UI
    Public Const SYS_INFO_SW_MIN_V As UInteger = &H3E0000UI
    Public Const SYS_INFO_BAT_LEVEL As UInteger = &H3C00000UI
    Public Const SYS_INFO_BAT_CHARGING As UInteger = &H4000000UI

    Public Const SYSI_DISPLAY_MODE_RHAND As UInteger = &H0UI
    Public Const SYSI_DISPLAY_MODE_LHAND As UInteger = &H1UI

    ''' <summary>
    ''' Contrast codes are the percentage divided by 10, shifted left by 1: 100% is &amp;H14 = 10
    ''' &lt;&lt; 1; field values 0 and 11-15 match no code.
    ''' </summary>
    Public Const SYSI_CONTRAST_10 As UInteger = &H2UI
    Public Const SYSI_CONTRAST_20 As UInteger = &H4UI
    Public Const SYSI_CONTRAST_30 As UInteger = &H6UI
    Public Const SYSI_CONTRAST_40 As UInteger = &H8UI
    Public Const SYSI_CONTRAST_50 As UInteger = &HAUI
    Public Const SYSI_CONTRAST_60 As UInteger = &HCUI
    Public Const SYSI_CONTRAST_70 As UInteger = &HEUI
    Public Const SYSI_CONTRAST_80 As UInteger = &H10UI
    Public Const SYSI_CONTRAST_90 As UInteger = &H12UI
    Public Const SYSI_CONTRAST_100 As UInteger = &H14UI

    Public Const SYSI_SOUND_OFF As UInteger = &H0UI
    Public Const SYSI_SOUND_ON As UInteger = &H20UI

    ''' <summary>
    ''' Timeout codes are 0 to 4 shifted left by 6; ALWAYS_ON is &amp;H100 = 4 &lt;&lt; 6.
    ''' </summary>
    Public Const SYSI_TIMEOUT_30S As UInteger = &H0UI
    Public Const SYSI_TIMEOUT_1M As UInteger = &H40UI
    Public Const SYSI_TIMEOUT_2M As UInteger = &H80UI
    Public Const SYSI_TIMEOUT_4M As UInteger = &HC0UI
    Public Const SYSI_TIMEOUT_ALWAYS_ON As UInteger = &H100UI

    ''' <summary>
    ''' Bits 30 and 31 lie outside every SYS_INFO_ mask; the UI suffix keeps &amp;H80000000 a
    ''' UInteger, since an unsuffixed &amp;H80000000 is the Integer -2147483648.
    ''' </summary>
    Public Const SYSI_STATUS_PAR_CHANGE As UInteger = &H40000000UI
    Public Const SYSI_STATUS_IF_BUSY As UInteger = &H80000000UI

    ''' <summary>
    ''' &amp;H68 is SYSI_TIMEOUT_1M &amp;H40 Or SYSI_SOUND_ON &amp;H20 Or SYSI_CONTRAST_40 &amp;H8,
    ''' with right-hand display mode 0.
    ''' </summary>
    Public Const SYS_INFO_DEFAULT As UInteger = &H68UI

    'calibration config index
    Public Const CAL_CONFIG_SELFCAL = &HFUI


    ''' <summary>
    ''' Calibration codes fill the four bits of CAL_CONFIG_SELFCAL with values 0 to 10, open steps
    ''' 1-5 and short steps 6-10; being sequential, OPEN_PASS (3) equals OPEN_TIPS Or OPEN_START, so
    ''' match by equality after masking.
    ''' </summary>
    Public Const CALCF_CLEAR = &H0UI
    Public Const CALCF_OPEN_TIPS = &H1UI
    Public Const CALCF_OPEN_START = &H2UI
    Public Const CALCF_OPEN_PASS = &H3UI
    Public Const CALCF_OPEN_FAIL = &H4UI
    Public Const CALCF_OPEN_RESET = &H5UI
    Public Const CALCF_SHORT_TIPS = &H6UI
    Public Const CALCF_SHORT_START = &H7UI
    Public Const CALCF_SHORT_PASS = &H8UI
    Public Const CALCF_SHORT_FAIL = &H9UI
    Public Const CALCF_SHORT_RESET = &HAUI


End Module
