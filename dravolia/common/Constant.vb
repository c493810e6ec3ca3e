' Holds application-wide settings as shared fields of one class: user roles and run modes, UI
' colors and brushes, network ports and timing counts, status codes, file and folder names, helper
' process names, media encoding values, and board style colors and images. The fields are Public
' Shared rather than Const, so any code can reassign them at run time, and readers see whatever
' value was last stored. Conference reads MAX_CLASS_SEATS, CONFNUMBER, LICENSEKEY, PORT_VIDEO and
' PRC_VELRALOR when it is created or starts its server.
Namespace common
Public Class Constant
    ''' <summary>
    ''' These enums have no explicit values, so their members are numbered from 0 in declaration
    ''' order; reordering them changes any stored numeric value.
    ''' </summary>
    Public Enum LANG
        ENGLISH
        JAPANESE
        CHINESE
        KOREAN
    End Enum

    Public Enum USER
        HIBRID
        TEACHER
        STUDENT
    End Enum
    Public Enum RMODE
        STANDEALONE
        WEBSERVICE
    End Enum

    '############################################################################
    '# Common 
    Public Shared COMPANYHP As String = "http://www.boardschool.example"
    Public Shared USERTYPE As USER = USER.STUDENT        'Super user is HIBRID: teacher + student
    Public Shared HIDE_TESTBTN As Boolean = True
    ''' <summary>
    ''' Conference.InitServer loops from 0 to this value inclusive, so it creates MAX_CLASS_SEATS +
    ''' 1 seats, which is 11 with the default.
    ''' </summary>
    Public Shared MAX_CLASS_SEATS As Integer = 10
    ''' <summary>
    ''' RGB packs red into the low byte and blue into the high byte, the OLE color layout that
    ''' ColorTranslator.FromOle expects, so RGB(255, 128, 0) becomes an orange Color.
    ''' </summary>
    Public Shared BUTTON_COLOR_ENABLE As System.Drawing.Color = ColorTranslator.FromOle(RGB(255, 128, 0))
    Public Shared BUTTON_COLOR_DISABLE As System.Drawing.Color = ColorTranslator.FromOle(RGB(255, 128, 0))
    Public Shared COLOR_ONLINE As Color = Color.GreenYellow
    Public Shared COLOR_OFFLINE As Color = Color.Silver
    Public Shared COLOR_ATTENTION As Color = Color.DeepPink
    Public Shared BRUSH_ATTENTION As Brush = Brushes.DeepPink
    Public Shared BRUSH_TABSEL_BACK As Brush = Brushes.Yellow
    Public Shared BRUSH_TABSEL_FORE As Brush = Brushes.Black
    Public Shared BRUSH_TABUNSEL_BACK As Brush = Brushes.Transparent
    Public Shared BRUSH_TABUNSEL_FORE As Brush = Brushes.Black

    '---------------------------------------------------------------------------------------------------
    Public Shared IPCONFIRM As String = "http://www.yougetsignal.com/tools/open-ports/"
    Public Shared LOCALIP As String = "127.0.0.1"
    Public Shared PORT_COMM As Integer = 3579
    ''' <summary>
    ''' Conference passes this port to the video server process as its second argument, after the
    ''' license key.
    ''' </summary>
    Public Shared PORT_VIDEO As Integer = 3580
    Public Shared MAX_USERCNT As Integer = 12
    Public Shared VIDEO_CON_TIMEOUT As Integer = 15

    Public Shared MCODE_CLIENT_CONNECT As Integer = &H7878
    Public Shared MCODE_CLIENT_DISCONNECT As Integer = &H7879

    Public Shared CHAR_SOH As Byte = &HFF
    Public Shared MAX_IDLE_CYCLE As Integer = 30
    Public Shared CONN_INTERVAL As Integer = 10

    ''' <summary>
    ''' Status codes: zero means success and the two negative values mark the other outcomes.
    ''' </summary>
    Public Shared STA_OK As Integer = 0
    Public Shared STA_NG As Integer = -1
    Public Shared STA_UNKNOWN As Integer = -2

    ''' <summary>
    ''' 65535 is &amp;HFFFF, the largest value an unsigned 16-bit length can hold.
    ''' </summary>
    Public Shared MAX_BUFLEN As Integer = 65535

    Public Shared LEGAL_DATE As String = "201706010000000000"    'yyyymmddhhmmssmmss ss(00:Student,99:Teacher),mmss(count,surfix)
    Public Shared LEGAL_SEATS As Integer = 2
    Public Shared LICENSEKEY As String = "<LICENSE_KEY>"

    ''' <summary>
    ''' Starting value of Conference.ConfNumber, copied when each Conference is constructed.
    ''' </summary>
    Public Shared CONFNUMBER As Integer = 5000

    ''' <summary>
    ''' 1 / 3 is evaluated as a Double and then narrowed to Single, giving about 0.3333.
    ''' </summary>
    Public Shared HWRATIO As Single = 1 / 3

    '---------------------------------------------------------------------------------------------------
    Public Shared NA As String = "－"
    Public Shared SEP As String = "～"
    Public Shared BACKUP_FILE As String = "UserInfo.dravolia"

    Public Shared KIFU_FOLDER As String = "KIFU"
    Public Shared KIFU_FOLDER_TEMP As String = "TEMP"
    Public Shared STYLE_FOLDER As String = "STYLE"

    Public Shared CHATLOG As String = "Chat"
    Public Shared TEMP_LECTURE_FILE As String = "lecture.sgf"
    Public Shared TEMP_LECTUREQA_FILE As String = "lectureQA.sgf"

    ''' <summary>
    ''' Conference ends any running process with this name, then starts the file of this name plus
    ''' .exe from the application folder.
    ''' </summary>
    Public Shared PRC_VELRALOR As String = "VelraLor"
    Public Shared PRC_IGCSENDER As String = "DRAVOLIASender"
    Public Shared PRC_LORBEVIA As String = "LorbeVia"
    Public Shared PRC_IGCSSENDER As String = "IGCSSender"
    Public Shared PRC_IGCSRECEIVER As String = "IGCSReceiver"

    Public Shared AUDIO_COMPLEXITY As Integer = 3
    Public Shared AUDIO_QUALITY As Integer = 10
    Public Shared FRAME_RATE As Integer = 30
    Public Shared VIDEO_BITRATE As Integer = 500000
    Public Shared VIDEO_FORMAT As Integer = 3

    ''' <summary>
    ''' Board colors stay as packed OLE Integers from RGB; turning one into a Color takes
    ''' ColorTranslator.FromOle, as the button colors above do.
    ''' </summary>
    Public Shared GBSTYLE_COLOR_GOBAN As Integer = RGB(228, 185, 94)
    Public Shared GBSTYLE_COLOR_ACTIVE As Integer = RGB(50, 50, 50)            'Boundary paint color
    Public Shared GBSTYLE_COLOR_INACTIVE As Integer = RGB(160, 160, 160)
    Public Shared GBSTYLE_COLOR_LABELCURMOVE As Integer = RGB(255, 0, 0)       'Red
    Public Shared GBSTYLE_COLOR_LABELNEXTMOVE As Integer = RGB(255, 255, 0)    'Yellow
    Public Shared GBSTYLE_COLOR_LABELLECTURE As Integer = RGB(0, 255, 127)     'SeeGreen
    Public Shared GBSTYLE_COLOR_LABELNUMBER As Integer = RGB(255, 255, 255)    'Number White
    Public Shared GBSTYLE_COLOR_LABELNUMBERB As Integer = RGB(225, 225, 225)   'Number on Black
    Public Shared GBSTYLE_COLOR_LABELNUMBERW As Integer = RGB(50, 50, 50)      'Number on White

    Public Shared GBSTYLE_GOBANIMAGEUSE As Boolean = False
    Public Shared GBSTYLE_GOBANIMAGE As String = String.Empty
    Public Shared GBSTYLE_STONEIMAGEUSE As Boolean = False
    Public Shared GBSTYLE_STONEIMAGEB As String = String.Empty
    Public Shared GBSTYLE_STONEIMAGEW As String = String.Empty

    ''' <summary>
    ''' Built once, when the class is first used, by reading each image from the project resources;
    ''' the array holds 32 images, indexed in step with GBSTYLE_STONEIMAGES_NAME.
    ''' </summary>
    Public Shared GBSTYLE_STONEIMAGES() As System.Drawing.Bitmap = { _
My.Resources.animal_dolphin1, My.Resources.animal_dolphin2, My.Resources.animal_dolphin3, My.Resources.animal_dolphin4, _
My.Resources.animal_dolphin5, My.Resources.animal_dolphin6, My.Resources.animal_frog1, My.Resources.animal_frog2, _
My.Resources.animal_frog3, My.Resources.cartoon_bear1, My.Resources.cartoon_bear2, My.Resources.cartoon_bear3, _
My.Resources.cartoon_bear4, My.Resources.cartoon_dachshund, My.Resources.cartoon_devid, My.Resources.cartoon_frog, _
My.Resources.cartoon_hedgehog, My.Resources.cartoon_leopard, My.Resources.cartoon_penguine, My.Resources.cartoon_pigbird, _
My.Resources.cartoon_plushbunny, My.Resources.cartoon_plushcat, My.Resources.cartoon_plushhippo, My.Resources.cartoon_plushmonkey, _
My.Resources.cartoon_plushteddybear, My.Resources.cartoon_pushanimal, My.Resources.vegetable_cabbage, My.Resources.vegetable_eggplant, _
My.Resources.vegetable_onion, My.Resources.vegetable_pepper, My.Resources.vegetable_pumpkin, My.Resources.vegetable_tomato _
            }

    ''' <summary>
    ''' Runs parallel to GBSTYLE_STONEIMAGES, where entry i names image i, so both arrays must be
    ''' extended or reordered together to keep the pairs matched.
    ''' </summary>
    Public Shared GBSTYLE_STONEIMAGES_NAME() As String = {"animal_dolphin1", "animal_dolphin2", "animal_dolphin3", "animal_dolphin4", _
"animal_dolphin5", "animal_dolphin6", "animal_frog1", "animal_frog2", _
"animal_frog3", "cartoon_bear1", "cartoon_bear2", "cartoon_bear3", _
"cartoon_bear4", "cartoon_dachshund", "cartoon_devid", "cartoon_frog", _
"cartoon_hedgehog", "cartoon_leopard", "cartoon_penguine", "cartoon_pigbird", _
"cartoon_plushbunny", "cartoon_plushcat", "cartoon_plushhippo", "cartoon_plushmonkey", _
"cartoon_plushteddybear", "cartoon_pushanimal", "vegetable_cabbage", "vegetable_eggplant", _
"vegetable_onion", "vegetable_pepper", "vegetable_pumpkin", "vegetable_tomato"}
End Class
End Namespace
