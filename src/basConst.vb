''' <summary>
''' Gathers the program's shared settings: version, file and folder locations, relative image and
''' format names, web addresses, and a highlight colour. Only CONST_VERSION is a true constant; the
''' rest are public module fields, set once when the module initialises and reassignable by any
''' code.
''' </summary>
Friend Module basConst

  Public Const CONST_VERSION As String = "2.1.4"
  '設定ファイル名
  Public CONST_SETTING_FILE As String = System.Windows.Forms.Application.StartupPath & "\FamilyTreeSetting.xml"
  ''' <summary>
  ''' Absolute paths here are plain concatenations of Application.StartupPath and a backslash-led
  ''' name, so they track the executable's launch folder.
  ''' </summary>
  Public CONST_LICENSE_FILE As String = System.Windows.Forms.Application.StartupPath & "\ftt.lic"

  ''' <summary>
  ''' These image paths have no root, unlike the StartupPath-based ones.
  ''' </summary>
  Public CONST_DEFAULT_IMAGE As String = "photo\DefaultImage.gif"
  Public CONST_MAN_IMAGE As String = "photo\ImageMan.gif"
  Public CONST_WOMAN_IMAGE As String = "photo\ImageWoman.gif"
  Public CONST_NO_IMAGE As String = "photo\noimage.gif"

  Public CONST_EXPORT_FILE As String = System.Windows.Forms.Application.StartupPath & "\家系図のエクスポート.XLT"
  Public CONST_INPORT_FILE As String = System.Windows.Forms.Application.StartupPath & "\個人情報のインポート.XLT"

  Public CONST_PERSONFORMAT_DIR As String = "personformat"
  Public CONST_PERSONFORMAT_00 As String = "00_main.personformat"
  Public CONST_PERSONFORMAT_99 As String = "99_chronological.personformat"
  Public CONST_FRAME_IMAGE_DIR As String = "frame"
  '表示サイズ(cmbDispSizeの順、frameファイルSize0～Size3)
  Public CONST_DISP_SIZE0 As Integer = 0
  Public CONST_DISP_SIZE1 As Integer = 1
  Public CONST_DISP_SIZE2 As Integer = 2
  Public CONST_DISP_SIZE3 As Integer = 3

  Public CONST_MY_URL As String = "http://torronix0001.web.fc2.com/"
  ''' <summary>
  ''' HELP and GET_PR are concatenated from CONST_MY_URL at initialisation; PAID repeats its address
  ''' in full.
  ''' </summary>
  Public CONST_HELP_URL As String = CONST_MY_URL & "program/familytreetools/help.html"
  Public CONST_PAID_URL As String = "http://torronix0001.web.fc2.com/program/familytreetools/help/can.html"
  Public CONST_GET_PR_URL As String = CONST_MY_URL & "program/familytreetools/PR.txt"
  ''' <summary>
  ''' Despite the URL suffix, this is a local file path under the startup directory.
  ''' </summary>
  Public CONST_PRODUCT_PR_URL As String = System.Windows.Forms.Application.StartupPath & "\PR.html"
  Public CONST_FREE_PR_URL As String = "http://torronix.com/ftt_pr/"
  Public CONST_PR_GOOGLE_ADS As String = "http://pagead2.googlesyndication.com/pagead/ads"

  Public CONST_BUCKUP_DIR As String = System.Windows.Forms.Application.StartupPath & "\__bak"
  Public CONST_ERR_BUCKUP_DIR As String = System.Windows.Forms.Application.StartupPath & "\___errbak"
  Public CONST_VERSIONUP_BUCKUP_DIR As String = System.Windows.Forms.Application.StartupPath & "\___verbak"

  Public CONST_PUBLIC_URL As String = "http://kakeizu.torronix.com/"
  Public CONST_UPDATE_DIR As String = System.Windows.Forms.Application.StartupPath & "\_update"

  Public CONST_PRING_IMAGE As String = "printFamily.bmp"
  Public CONST_PERSON_LIST_HTML As String = "outputPersonList.html"
  ''' <summary>
  ''' RGB puts red in the low byte, the COLORREF layout FromWin32 reads, so 255, 255, 128 gives a
  ''' pale yellow.
  ''' </summary>
  Public CONST_MULTI_SELECT_BCOLOR As System.Drawing.Color = _
    System.Drawing.ColorTranslator.FromWin32(RGB(255, 255, 128))
End Module
