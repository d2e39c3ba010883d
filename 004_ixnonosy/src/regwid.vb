Imports System.Management

Partial Public Class regwid
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Private label61 As System.Windows.Forms.Label
    Private UnAuthedSoft_m As System.Windows.Forms.TextBox
    Private unAuthedSoftName As System.Windows.Forms.TextBox
    Private label60 As System.Windows.Forms.Label
    Private unAuthSoftName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DoWork runs on a pool thread and must not touch the controls. ProgressChanged and
    ''' RunWorkerCompleted come back on the UI thread when RunWorkerAsync is called from it.
    ''' </summary>
    Private bW_tsReLoad As System.ComponentModel.BackgroundWorker
    Private label59 As System.Windows.Forms.Label
    Private textBox1 As System.Windows.Forms.TextBox
    Private linkLabel7 As System.Windows.Forms.LinkLabel
    Private checkBox2 As System.Windows.Forms.CheckBox
    Private linkLabel6 As System.Windows.Forms.LinkLabel
    Private linkLabel5 As System.Windows.Forms.LinkLabel
    Private buttonwithNote3 As ixnono.mb.ButtonwithNote
    Private buttonwithNote4 As ixnono.mb.ButtonwithNote
    Private buttonwithNote1 As ixnono.mb.ButtonwithNote
    Private buttonwithNote2 As ixnono.mb.ButtonwithNote
    Private label58 As System.Windows.Forms.Label
    Private label53 As System.Windows.Forms.Label
    Private label54 As System.Windows.Forms.Label
    Private label55 As System.Windows.Forms.Label
    Private ActUrlBox As System.Windows.Forms.TextBox
    Private label57 As System.Windows.Forms.Label
    Private label56 As System.Windows.Forms.Label
    Private code2 As System.Windows.Forms.TextBox
    Private label52 As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update controls
    ''' directly, but they block the form while they run.
    ''' </summary>
    Private _autoAdvanceTimer As System.Windows.Forms.Timer
    Private linkLabel4 As System.Windows.Forms.LinkLabel
    Private linkLabel3 As System.Windows.Forms.LinkLabel
    Private checkBox1 As System.Windows.Forms.CheckBox
    Private linkLabel2 As System.Windows.Forms.LinkLabel
    Private mustadm As System.Windows.Forms.Label
    Private _hintToolTip As System.Windows.Forms.ToolTip
    Private label47 As System.Windows.Forms.Label
    Private label48 As System.Windows.Forms.Label
    Private _unAuthAccountBox As System.Windows.Forms.TextBox
    Private label49 As System.Windows.Forms.Label
    Private _unAuthSerialBox As System.Windows.Forms.TextBox
    Private label50 As System.Windows.Forms.Label
    Private tabPage25 As System.Windows.Forms.TabPage
    Private label51 As System.Windows.Forms.Label
    Private _internetTimeoutTimer As System.Windows.Forms.Timer
    Private _focusTimer As System.Windows.Forms.Timer
    Private button1 As System.Windows.Forms.Button
    Private _manualRemoveRadio As System.Windows.Forms.RadioButton
    Private label46 As System.Windows.Forms.Label
    Private label43 As System.Windows.Forms.Label
    Private progressBar4 As System.Windows.Forms.ProgressBar
    Private label44 As System.Windows.Forms.Label
    Private progressBar5 As System.Windows.Forms.ProgressBar
    Private tabPage24 As System.Windows.Forms.TabPage
    Private label45 As System.Windows.Forms.Label
    Private label42 As System.Windows.Forms.Label
    Private tabPage23 As System.Windows.Forms.TabPage
    Private label41 As System.Windows.Forms.Label
    Private tabPage22 As System.Windows.Forms.TabPage
    Private label39 As System.Windows.Forms.Label
    Private label40 As System.Windows.Forms.Label
    Private tabPage21 As System.Windows.Forms.TabPage
    Private infom As System.Windows.Forms.Label
    Private _changeIdLink As System.Windows.Forms.LinkLabel
    Private _conditionLabel As System.Windows.Forms.Label
    Private swid As System.Windows.Forms.LinkLabel
    Private linkLabel1 As System.Windows.Forms.LinkLabel
    Private label38 As System.Windows.Forms.Label
    Private tabPage20 As System.Windows.Forms.TabPage
    Private _proxyButton As System.Windows.Forms.Button
    Private _licenseButton As System.Windows.Forms.Button
    Private _privacyButton As System.Windows.Forms.Button
    Private label37 As System.Windows.Forms.Label
    Private _licenseCodeBox As System.Windows.Forms.TextBox
    Private label36 As System.Windows.Forms.Label
    Private _pollTimer2 As System.Windows.Forms.Timer
    Private _pollTimer1 As System.Windows.Forms.Timer
    Private label35 As System.Windows.Forms.Label
    Private progressBar3 As System.Windows.Forms.ProgressBar
    Private tabPage19 As System.Windows.Forms.TabPage
    Private chid As System.Windows.Forms.RadioButton
    Private _changeMailRadio As System.Windows.Forms.RadioButton
    Private label34 As System.Windows.Forms.Label
    Private label33 As System.Windows.Forms.Label
    Private progressBar1 As System.Windows.Forms.ProgressBar
    Private mailad As System.Windows.Forms.TextBox
    Private label30 As System.Windows.Forms.Label
    Private label31 As System.Windows.Forms.Label
    Private label32 As System.Windows.Forms.Label
    Private label28 As System.Windows.Forms.Label
    Private label29 As System.Windows.Forms.Label
    Private tabPage18 As System.Windows.Forms.TabPage
    Private tabPage17 As System.Windows.Forms.TabPage
    Private tabPage16 As System.Windows.Forms.TabPage
    Private tabPage15 As System.Windows.Forms.TabPage
    Private label25 As System.Windows.Forms.Label
    Private tabPage14 As System.Windows.Forms.TabPage
    Private label27 As System.Windows.Forms.Label
    Private label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaskedTextBox.Text keeps or drops the mask literals depending on TextMaskFormat, so compare
    ''' codes read from it with that setting in mind.
    ''' </summary>
    Private _activationKeyBox As System.Windows.Forms.MaskedTextBox
    Private _statusLabel As System.Windows.Forms.Label
    Private tabPage13 As System.Windows.Forms.TabPage
    Private label21 As System.Windows.Forms.Label
    Private label22 As System.Windows.Forms.Label
    Private Code As System.Windows.Forms.TextBox
    Private label23 As System.Windows.Forms.Label
    Private _serialNumberBox As System.Windows.Forms.TextBox
    Private label24 As System.Windows.Forms.Label
    Private tabPage12 As System.Windows.Forms.TabPage
    Private label20 As System.Windows.Forms.Label
    Private tabPage11 As System.Windows.Forms.TabPage
    Private label19 As System.Windows.Forms.Label
    Private progressBar2 As System.Windows.Forms.ProgressBar
    Private label17 As System.Windows.Forms.Label
    Private label18 As System.Windows.Forms.Label
    Private sererr As System.Windows.Forms.TextBox
    Private label16 As System.Windows.Forms.Label
    Private label14 As System.Windows.Forms.Label
    Private label15 As System.Windows.Forms.Label
    Private mads6 As System.Windows.Forms.TextBox
    Private chidd As System.Windows.Forms.RadioButton
    Private label13 As System.Windows.Forms.Label
    Private label12 As System.Windows.Forms.Label
    Private inet As System.Windows.Forms.RadioButton
    Private label10 As System.Windows.Forms.Label
    Private syudo As System.Windows.Forms.RadioButton
    Private label11 As System.Windows.Forms.Label
    Private label8 As System.Windows.Forms.Label
    Private label9 As System.Windows.Forms.Label
    Private lcode4 As System.Windows.Forms.TextBox
    Private label5 As System.Windows.Forms.Label
    Private label6 As System.Windows.Forms.Label
    Private lcode3 As System.Windows.Forms.TextBox
    Private label7 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private idininfo As System.Windows.Forms.Label
    Private _idBox As System.Windows.Forms.MaskedTextBox
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private _secondLabel As System.Windows.Forms.Label
    Private cancel As System.Windows.Forms.Button
    Private nextb As System.Windows.Forms.Button
    Private back As System.Windows.Forms.Button
    Private tabPage10 As System.Windows.Forms.TabPage
    Private tabPage9 As System.Windows.Forms.TabPage
    Private tabPage8 As System.Windows.Forms.TabPage
    Private tabPage7 As System.Windows.Forms.TabPage
    Private tabPage6 As System.Windows.Forms.TabPage
    Private tabPage5 As System.Windows.Forms.TabPage
    Private tabPage4 As System.Windows.Forms.TabPage
    Private tabPage3 As System.Windows.Forms.TabPage
    Private tabPage2 As System.Windows.Forms.TabPage
    Private label1 As System.Windows.Forms.Label
    Private tabPage1 As System.Windows.Forms.TabPage
    Private _pagesTab As System.Windows.Forms.TabControl

    Private Const MaxCont As Integer = 50
    Private stepx As Integer '0=初期,1=日付、製品等の説明（選択）,2=IDの認証、取得（入力）,3=IDの登録（暫定、新規、管理者、同ID同user再登録（シンプル選択式））,4=管理者login(文字入力),5=登録画面（IDと認証コード、ライセンス内容のコード表示）
    Private backs As Integer '0=初期状態として表示なし
    Private nexts As Integer '0=値入力待ち,1=認証なしの場合は自動でボタンを押下
    Private nextbn As String
    Private cancelbn As String
    Private _spIndex As Integer
    Private _yearMonthFlag As Boolean
    Private _mailAddress As String
    Private tosaki As Integer '0。初期状態,1。４９日後の状態（無料の時）,2。３０日後（暫定の時)
    Private sndokran As Integer
    'Backed の内容(_isReleasingと併用)
    '0 = 直接にも,暫定処理としても使われていない
    '1 = 暫定処理に使われている
    '2 = 直接_isReleasingによらない状態で使われている
    '       0もしくは直接_isReleasingによる状態でBackedが使用される時以外での表示処理利用に於いて、下限値を1とすること
    Private ttime As ixnono.LL.TrustedTime
#Region "Trend.LU対応"
    Private m_seigentenx As Integer
    Private proid As String
    Private proc As String
    Private editon As Integer
    Private checkd As Boolean
    Private checkkey As String
#End Region
#Region "システム管理系"
    Private SenKeys() As String
    ''' <summary>
    ''' Friend members can be reached from the whole assembly, not just from this form.
    ''' </summary>
    Friend _codes() As String
    Friend _systemId As String
    Friend ExtraId As String
    Private licn As String
    Private prol As String
    Friend corx As String
    Friend prox As String

#Region "管理者モード系"
    ''' <summary>
    ''' Going by the region names, the Primary fields hold the administrator-mode set and the
    ''' Secondary fields below hold the registrant-mode set. Each Primary field has a Secondary
    ''' counterpart, and regpath1 pairs with regpath2.
    ''' </summary>
    Private PrimarySenKeys() As String
    Friend PrimaryCodeKeys() As String
    Friend PrimarySerialId As String
    Private PrimaryXId As String
    Private PrimaryCorpCode As String
    Private PrimaryProductKey As String
    Private regpath1 As String
    Private PrimaryLicense As String
#End Region
#Region "登録者モード系"
    Private SecondaryCorpCode As String
    Private SecondaryProductKey As String
    Friend SecondarySerialId As String
    Private SecondaryXId As String
    Private SecondarySenKeys() As String
    Friend SecondaryCodeKeys() As String
    Private regpath2 As String
    Private SecondaryLicense As String
#End Region
#End Region
    Private _isSnd As Boolean
    Private lcodewchk As String
    Private lcode As String
    Private coden As String
    Private _keyId As String
    Private _randomKey As String
    Private _randomKey1 As String
    Private _randomKey2 As String
#Region "IDs"
    ''' <summary>
    ''' BkStop covers an ID that is already registered, and BkReg covers one being registered. The
    ''' two differ only in that subject and in "stop using" versus "discard".
    ''' </summary>
    Private Const BkStop As String = "現在登録されているIDは、流出したことが判明したため、使用を停止しています。" + vbCrLf + "もし、このIDを不正に入手した場合は直ちにこのIDの利用を中止して、正規版をお買い求め(あるいは無料登録)してください。" + vbCrLf + "万が一、正規ユーザーにもかかわらずこのメッセージが表示された場合は、お手数をおかけしますが製造者に連絡して、新しいIDを入手してください。" + vbCrLf + "この処置は不正利用軽減のためなので、ご理解とご協力をお願いいたします。"
    Private Const BkReg As String = "現在登録しようとしているるIDは、流出したことが判明したため、使用を停止しています。" + vbCrLf + "もし、このIDを不正に入手した場合は直ちにこのIDを破棄して、正規版をお買い求め(あるいは無料登録)してください。" + vbCrLf + "万が一、正規ユーザーにもかかわらずこのメッセージが表示された場合は、お手数をおかけしますが製造者に連絡して、新しいIDを入手してください。" + vbCrLf + "この処置は不正利用軽減のためなので、ご理解とご協力をお願いいたします。"
#End Region
#Region "初期設定ブロック"
#Region "字面"
#Region "初期設定用"
    ''' <summary>
    ''' UACBlock is for an administrator running without elevation, and hokaBlock is for a user with
    ''' no administrator rights. Both ask the user to approve starttool.exe.
    ''' </summary>
    Private Const UACBlock As String = "お使いのPCはUACが有効になっているため、このソフトの初期設定がそのままでは実行できません。" + vbCrLf + "この機能はセキュリティーを高めるため、管理者でログインしていてもユーザーの承認を得ない限り一般ユーザーの権限で作動するものです。" + vbCrLf + "そのため、仕組み上管理者権限が必要な初期設定を自動で行うことができません。この対策に、初期設定ツールで初期設定を行います。" + vbCrLf + "[OK]を押し、初期設定ツール(starttool.exe)の管理者権限での実行を承認してください。"
    Private Const hokaBlock As String = "お使いのユーザーは管理者権限がなく、このソフトの初期設定が完了しておりません。" + vbCrLf + "そのため、仕組み上管理者権限が必要な初期設定を自動で行うことができません。この対策に、初期設定ツールで初期設定を行います。" + vbCrLf + "[OK]を押し、初期設定ツール(starttool.exe)の実行を承認してください。"
    ''' <summary>
    ''' Failed tells the user the program keeps running, while Failed2 asks for a restart instead.
    ''' Choose between them by whether execution continues after setup is incomplete.
    ''' </summary>
    Private Const Failed As String = "初期設定が完了していないようです。これは、実行をキャンセルしたか、初期設定ツールの不具合です。" + vbCrLf + "とりあえずこのアプリケーションの実行は続けますが、動作に支障が生じる恐れがあります。" + vbCrLf + "正常に実行したい場合は、このソフトを再起動して、初期設定を正しく実行してください。" + vbCrLf + "万が一初期設定が完了したにもかかわらずこのメッセージが表示される場合は、製造者へお問い合わせください。"
    Private Const Failed2 As String = "初期設定が完了していないようです。これは、実行をキャンセルしたか、初期設定ツールの不具合です。" + vbCrLf + "大変お手数をおかけしますが、本ソフトを再起動していただき、初期設定を実行しなおしてください。" + vbCrLf + "このメッセージが表示された後で初期設定が完了した場合も、本ソフトを再起動してください。。" + vbCrLf + "万が一初期設定が完了してソフトを再起動した後もこのメッセージが表示される場合は、製造者へお問い合わせください。"
#End Region
#Region "認証関連"
    ''' <summary>
    ''' These end with a line break and BkStop3/BkReg3 start with one, so reason text placed between
    ''' a 2 constant and a 3 constant sits on its own lines.
    ''' </summary>
    Private Const BkStop2 As String = "現在登録されているIDは、下記の理由により、使用を停止しています。" + vbCrLf
    Private Const BkReg2 As String = "現在登録しようとしているるIDは、下記の理由により、使用を停止しています。" + vbCrLf
#End Region
#Region "IDs"
    Private Const BkStop3 As String = vbCrLf + "もし、このIDを不正に入手した場合は直ちにこのIDの利用を中止して、正規版をお買い求め(あるいは無料登録)してください。" + vbCrLf + "万が一、正規ユーザーにもかかわらずこのメッセージが表示された場合は、お手数をおかけしますが製造者に連絡して、新しいIDを入手してください。" + vbCrLf + "この処置は不正利用軽減のためなので、ご理解とご協力をお願いいたします。"
    Private Const BkReg3 As String = vbCrLf + "もし、このIDを不正に入手した場合は直ちにこのIDを破棄して、正規版をお買い求め(あるいは無料登録)してください。" + vbCrLf + "万が一、正規ユーザーにもかかわらずこのメッセージが表示された場合は、お手数をおかけしますが製造者に連絡して、新しいIDを入手してください。" + vbCrLf + "この処置は不正利用軽減のためなので、ご理解とご協力をお願いいたします。"
#End Region
    ''' <summary>
    ''' This is an RSA public key in the XML form read by RSACryptoServiceProvider.FromXmlString. A
    ''' public key can verify signatures or encrypt, but it cannot produce a signature.
    ''' </summary>
    Private Const nomalPubKey As String = "<RSAKeyValue><Modulus>hxTV3L86Xw9u4QwQnzJNKhm6DsVyJnOErEE7dJ+XMaAS8IoH6TcBKywpPbpqERu4FxamhhreH/G0ZRYkG14aGrNqxp1ghvk7rQBU2EREZUlpA7xwiqau9bpOdxGV1HFHx1kecLQN3U2HMCkYfVy40nauJlydKxXRKQnShqhl/tc=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
    Private m_VAHaveNotAct As Boolean
#End Region
    Private regpath As String
    Private _ehmhFlag As Boolean
    Private mdol As String
    Private _mdolCode As String
    Private winencv As String
    Private pens As String
    Friend sndre As Boolean
    Private m_idels As Boolean
    Private m_licona As Boolean
    ''' <summary>
    ''' RaiseEvent with no handler attached does nothing, so raising this event needs no Nothing
    ''' check.
    ''' </summary>
    Public Event StartingJChege As StartingJChegeEventHandler
#Region "端末制限系"
#End Region
#Region "スペシャルアクション関連"
    Private VAKey() As String
    Private EValKey() As String
    Private m_VAKey1() As String
    Private m_EValKey1() As String
    Private m_VAKey2() As String
    Private m_EValKey2() As String
    Private m_UseVAKey As Boolean
    Private m_UseEvalKey As Boolean

#Region "エディション選択時の管理用092609"
    Private m_EditonName() As String
    Friend m_EditonName1() As String
    Private m_EditonName2() As String
    Private m_EditonName2_s() As String
    Private m_SwLank_pLank() As Integer '書いてある順番のSoftwareのレベルを指し示したintの配列
#End Region

#End Region
    Private BfList() As Integer
    Private Bflist2() As Integer
    Private BFileNotf As Boolean
    Friend dsoftname As String
    Friend dmaker As String
    Friend m_dsoftname1 As String
    Friend m_dmaker1 As String
    Friend m_dsoftname2 As String
    Friend m_dmaker2 As String
    Friend allowbuy() As Boolean
    Friend m_allowbuy1() As Boolean
    Friend m_allowbuy2() As Boolean
    Private m_newd As Boolean
    ''' <summary>
    ''' An unset Date holds Date.MinValue, which compares earlier than any real expiry.
    ''' </summary>
    Private m_idexp As Date
    Private m_exped As Boolean
    Private evaldata() As EvalLic
    Private m_evaldata1() As EvalLic
    Private m_evaldata2() As EvalLic
#Region "作業ログ用"
#End Region
#Region "17.04_定常接続タイプ"
#End Region
#Region "2020.10.10_声制限を解除"
#End Region
#Region "2020.12.1_メール有り無し"
#End Region
#Region "2021.01.30"
#End Region
#Region "2021.05.13_2"
    Private m_channelStrArray() As String
    Private m_channelStrArrayVL() As String
#End Region
#Region "2022.04.04"
    Private m_useCode2 As Boolean
    Private m_useCode3 As Boolean
#End Region
#Region "2402.03.03"
#End Region
#Region "2024.019"
#End Region
#Region "2024.0512_1"
#End Region
#Region "2024.04.29_1"
#End Region
#Region "hardware-related dat"
    Private HwSetting As HardwareSettings
#End Region
#Region "SkipWelcome"
#End Region
#Region "inet 関連"
    Private inetste As Integer '0=初期状態,1=デバイス認証なしの方式インストール確認なし,2=デバイス認証ありの方式インストール確認あり,3=メール認証失敗,4=メール追加/修正の結果
    Private inetsp As Integer
    Private _inetClearFlag As Boolean
    Private inetmailads As String
    Private inetchkey As Integer
    ''' <summary>
    ''' A WebClient runs one request at a time. Starting another while IsBusy is True throws
    ''' NotSupportedException, so an async call must finish or be cancelled first.
    ''' </summary>
    Private _webClient As System.Net.WebClient
#End Region
#Region "2023.0512_1"
    Private biosnoCache As ManagementObjectCollection
    Private mbpCache As ManagementObjectCollection
    Private macCache As ManagementObjectCollection
    Private usbcCache As ManagementObjectCollection
    Private idecCache As ManagementObjectCollection
    Private fddcCache As ManagementObjectCollection
    Private vcCache As ManagementObjectCollection
#End Region
#Region "2024.02.24"
#End Region
#Region "2024.0501_2"
    Private ActRev As String
#End Region
    ''' <summary>
    ''' A Mutex is owned by the thread that acquires it, and calling ReleaseMutex from any other
    ''' thread throws ApplicationException.
    ''' </summary>
    Private mutex As System.Threading.Mutex
#End Region

    ''' <summary>
    ''' dwTime is the animation length in milliseconds and dwFlags takes AW_ flag bits. The call
    ''' returns zero on failure, so callers should not assume the window was shown.
    ''' </summary>
    Declare Function AnimateWindow Lib "user32.dll" (ByVal hWnd As Integer, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Integer
    ''' <summary>
    ''' The A alias calls the ANSI entry point. The meaning of wParam and lParam depends entirely on
    ''' MSG.
    ''' </summary>
    Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal MSG As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    '   ウィンドウサイズ変更用のＷindows API
    Declare Function SetWindowInteger Lib "user32.dll" Alias "SetWindowIntegerA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewInteger As Integer) As Integer

    ''' <summary>
    ''' The API writes into the caller's structure, so it is passed ByRef. SYSTEMTIME must match the
    ''' Win32 layout of eight 16-bit fields, or the values come back shifted. The result follows the
    ''' machine clock and time zone, so the user can change it.
    ''' </summary>
    Declare Sub GetLocalTime Lib "kernel32.dll" (ByRef lpSytemTime As SYSTEMTIME)

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the finalizer calls this method, and managed members such as
        ' components must only be disposed on the True path. components stays Nothing when the
        ' designer added no components, so the check avoids a NullReferenceException.
        ' MyBase.Dispose runs in both cases so the base form releases its own resources.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
