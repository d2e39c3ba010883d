Imports System.Management

Partial Public Class regwid
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Private label61 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only multiline box with a vertical scroll bar on tabPage25, the page shown when manual
    ''' release is complete. It sits under label45, which lists the software released along with
    ''' this one. unAuthSoftName on tabPage21 and unAuthedSoftName on tabPage23 play the same part
    ''' for the online release, so a change to that list of names may have to reach all three boxes.
    ''' </summary>
    Private UnAuthedSoft_m As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Filled for tabPage23, the page shown when online release is complete. Its twin before the
    ''' release is unAuthSoftName on tabPage21.
    ''' </summary>
    Private unAuthedSoftName As System.Windows.Forms.TextBox
    Private label60 As System.Windows.Forms.Label
    Private unAuthSoftName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DoWork runs on a pool thread and must not touch the controls. ProgressChanged and
    ''' RunWorkerCompleted come back on the UI thread when RunWorkerAsync is called from it.
    ''' </summary>
    Private bW_tsReLoad As System.ComponentModel.BackgroundWorker
    Private label59 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only box on tabPage25 next to the "ID:" label. It sits with _unAuthAccountBox and
    ''' _unAuthSerialBox. The red label51 warns that these three values are not shown again once the
    ''' wizard closes, and linkLabel7 is labelled as copying them to the clipboard.
    ''' </summary>
    Private textBox1 As System.Windows.Forms.TextBox
    Private linkLabel7 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Starts hidden because the designer sets Visible to False. Its label offers entry of the key
    ''' as digits only, and CheckedChanged goes to CheckBox2CheckedChanged, so it has no effect
    ''' until code makes it visible.
    ''' </summary>
    Private checkBox2 As System.Windows.Forms.CheckBox
    Private linkLabel6 As System.Windows.Forms.LinkLabel
    Private linkLabel5 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' buttonwithNote3 and buttonwithNote4 sit on tabPage14 over the radio buttons. buttonwithNote3
    ''' is at (20,62), the same spot as _changeMailRadio, and buttonwithNote4 spans y 118 to 168,
    ''' across chid and _manualRemoveRadio. The radios are added to tabPage14 first, so with
    ''' everything visible they lie in front of these buttons.
    ''' </summary>
    Private buttonwithNote3 As ixnono.mb.ButtonwithNote
    Private buttonwithNote4 As ixnono.mb.ButtonwithNote
    ''' <summary>
    ''' buttonwithNote1 and buttonwithNote2 take the same locations as inet (20,70) and syudo
    ''' (20,124) on tabPage5, but they are 50 px tall against 18 px for the radios. The radios are
    ''' added to the page first, so with both sets visible the radios are drawn in front.
    ''' </summary>
    Private buttonwithNote1 As ixnono.mb.ButtonwithNote
    Private buttonwithNote2 As ixnono.mb.ButtonwithNote
    Private label58 As System.Windows.Forms.Label
    Private label53 As System.Windows.Forms.Label
    Private label54 As System.Windows.Forms.Label
    Private label55 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only URL box on tabPage12. linkLabel4 below it is labelled as opening that site to get
    ''' an activation key.
    ''' </summary>
    Private ActUrlBox As System.Windows.Forms.TextBox
    Private label57 As System.Windows.Forms.Label
    Private label56 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only box on tabPage12 that repeats the authentication code shown in Code on tabPage11.
    ''' The user can read it on the same page as the key entry box.
    ''' </summary>
    Private code2 As System.Windows.Forms.TextBox
    Private label52 As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update controls
    ''' directly, but they block the form while they run.
    ''' </summary>
    Private _autoAdvanceTimer As System.Windows.Forms.Timer
    Private linkLabel4 As System.Windows.Forms.LinkLabel
    Private linkLabel3 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Check box on tabPage21, unchecked by default. Its label asks to delete the ID from this PC
    ''' after the release.
    ''' </summary>
    Private checkBox1 As System.Windows.Forms.CheckBox
    Private linkLabel2 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Grey note on the welcome page saying that activation data is shared by all users of the PC
    ''' and may need administrator rights.
    ''' </summary>
    Private mustadm As System.Windows.Forms.Label
    ''' <summary>
    ''' Created with Me.components, so it is disposed together with the form. In the designer it
    ''' gives hints only for _idBox and _activationKeyBox.
    ''' </summary>
    Private _hintToolTip As System.Windows.Forms.ToolTip
    Private label47 As System.Windows.Forms.Label
    Private label48 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only box on tabPage25 under a label naming it the release code. _unAuthSerialBox holds
    ''' the SID shown beside it.
    ''' </summary>
    Private _unAuthAccountBox As System.Windows.Forms.TextBox
    Private label49 As System.Windows.Forms.Label
    Private _unAuthSerialBox As System.Windows.Forms.TextBox
    Private label50 As System.Windows.Forms.Label
    Private tabPage25 As System.Windows.Forms.TabPage
    Private label51 As System.Windows.Forms.Label
    ''' <summary>
    ''' Interval 60000 ms, so once started it ticks every 60 seconds and calls
    ''' InternetTimeoutTimerTick. No timer here sets Enabled in the designer, so each one stays idle
    ''' until Start is called or Enabled is set True.
    ''' </summary>
    Private _internetTimeoutTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Interval 10 ms, with Tick going to T3Tick. This message-based timer cannot really fire every
    ''' 10 ms; Tick arrives at the system timer's resolution or later, and it waits for the UI
    ''' thread to be free.
    ''' </summary>
    Private _focusTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Placed at (-100,-100) at a size of 10×10, which is outside the client area, so the user
    ''' never sees it. TabStop False keeps the Tab key from reaching it.
    ''' </summary>
    Private button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Third choice on tabPage14, after _changeMailRadio and chid. Radio buttons in the same
    ''' container clear each other, and _changeMailRadio starts checked, so exactly one choice is
    ''' selected when the page first shows.
    ''' </summary>
    Private _manualRemoveRadio As System.Windows.Forms.RadioButton
    Private label46 As System.Windows.Forms.Label
    Private label43 As System.Windows.Forms.Label
    ''' <summary>
    ''' progressBar1 to progressBar5 all use Marquee style, which animates without a Value. The
    ''' pages that show them need no progress counts, and the animation appears only when visual
    ''' styles are enabled.
    ''' </summary>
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
    ''' <summary>
    ''' Sits below the tab control at (10,362), outside every tab page, so it stays on screen
    ''' whichever page is selected. Clicks go to ChangeIdLinkLinkClicked.
    ''' </summary>
    Private _changeIdLink As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Starts with text saying nothing is registered yet. Like _changeIdLink and swid, it lies
    ''' outside _pagesTab and is visible on every page.
    ''' </summary>
    Private _conditionLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Link beside _changeIdLink, labelled as switching to a suite ID. Clicks go to
    ''' SwidLinkClicked.
    ''' </summary>
    Private swid As System.Windows.Forms.LinkLabel
    Private linkLabel1 As System.Windows.Forms.LinkLabel
    Private label38 As System.Windows.Forms.Label
    Private tabPage20 As System.Windows.Forms.TabPage
    Private _proxyButton As System.Windows.Forms.Button
    Private _licenseButton As System.Windows.Forms.Button
    Private _privacyButton As System.Windows.Forms.Button
    Private label37 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only license code box on tabPage14. lcode3 on tabPage4 and lcode4 on tabPage5 show a
    ''' license code on their own pages, so showing a new code means setting each box whose page
    ''' appears.
    ''' </summary>
    Private _licenseCodeBox As System.Windows.Forms.TextBox
    Private label36 As System.Windows.Forms.Label
    Private _pollTimer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Interval 1000 ms. The designer attaches no Tick handler here, unlike _pollTimer2, which
    ''' ticks every 100 ms into PollTimer2Tick.
    ''' </summary>
    Private _pollTimer1 As System.Windows.Forms.Timer
    Private label35 As System.Windows.Forms.Label
    Private progressBar3 As System.Windows.Forms.ProgressBar
    Private tabPage19 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The "change ID" choice on tabPage14. chidd on tabPage5 has the same text but is a separate
    ''' control, so code must check the one that belongs to the current page.
    ''' </summary>
    Private chid As System.Windows.Forms.RadioButton
    Private _changeMailRadio As System.Windows.Forms.RadioButton
    Private label34 As System.Windows.Forms.Label
    Private label33 As System.Windows.Forms.Label
    Private progressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Takes the new address on tabPage15, the page for changing the registered mail address. mads6
    ''' on tabPage6 is the address box for the first activation. linkLabel5 beside this box is
    ''' labelled as registering no address at all.
    ''' </summary>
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
    ''' <summary>
    ''' Status line under _activationKeyBox on tabPage12. It starts by asking for the key. The key
    ''' box mask forces uppercase and requires 48 alphanumeric characters in eight hyphen-separated
    ''' groups of six, and each text change goes to KeyyTextChanged.
    ''' </summary>
    Private _statusLabel As System.Windows.Forms.Label
    Private tabPage13 As System.Windows.Forms.TabPage
    Private label21 As System.Windows.Forms.Label
    Private label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only authentication code on tabPage11. _serialNumberBox below it holds the SID, and the
    ''' page asks the user to send both to get an activation key.
    ''' </summary>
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
    ''' <summary>
    ''' Multiline, read-only box with a vertical scroll bar, 450×150, on tabPage8. It holds the
    ''' message returned by the server, so long text scrolls instead of being cut off.
    ''' </summary>
    Private sererr As System.Windows.Forms.TextBox
    Private label16 As System.Windows.Forms.Label
    Private label14 As System.Windows.Forms.Label
    Private label15 As System.Windows.Forms.Label
    Private mads6 As System.Windows.Forms.TextBox
    Private chidd As System.Windows.Forms.RadioButton
    Private label13 As System.Windows.Forms.Label
    Private label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked by default, so the internet method is selected on tabPage5 until syudo or chidd is
    ''' picked. Of the three radios, only syudo has a CheckedChanged handler.
    ''' </summary>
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
    ''' <summary>
    ''' The leading "&gt;" in the mask uppercases input. The first group of five "a" positions is
    ''' optional and the four groups of "A" positions are required, so a complete ID has 20 to 25
    ''' characters. AsciiOnly and ImeMode.Disable keep IME input out, and keystrokes that do not fit
    ''' raise MaskInputRejected.
    ''' </summary>
    Private _idBox As System.Windows.Forms.MaskedTextBox
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Placed at (-1,-1) at 502×56, so it covers form y 0 to 54. _pagesTab starts at y 34 and its
    ''' pages start 22 px lower, at y 56, so the label hides the tab headers. It is added to
    ''' Controls before _pagesTab, which puts it in front in z-order.
    ''' </summary>
    Private _secondLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' back, nextb and cancel sit at y 352 below the tab control and are shared by all 25 pages.
    ''' Their Click handlers are BackClick, NextbClick and CancelClick.
    ''' </summary>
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
    ''' <summary>
    ''' The 25 pages are added in order, so SelectedIndex n shows tabPage(n+1); for example, index
    ''' 11 is tabPage12, the key entry page. Selecting goes to Tb1Selecting, whose
    ''' TabControlCancelEventArgs can cancel a page change before SelectedIndexChanged fires.
    ''' </summary>
    Private _pagesTab As System.Windows.Forms.TabControl

    Private Const MaxCont As Integer = 50
    Private stepx As Integer '0=初期,1=日付、製品等の説明（選択）,2=IDの認証、取得（入力）,3=IDの登録（暫定、新規、管理者、同ID同user再登録（シンプル選択式））,4=管理者login(文字入力),5=登録画面（IDと認証コード、ライセンス内容のコード表示）
    Private backs As Integer '0=初期状態として表示なし
    Private nexts As Integer '0=値入力待ち,1=認証なしの場合は自動でボタンを押下
    Private _spIndex As Integer
    Private _yearMonthFlag As Boolean
    Private _mailAddress As String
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
    ''' <summary>
    ''' These caches hold WMI query results through System.Management, which the Imports at the top
    ''' brings in. ManagementObjectCollection is IDisposable, so code that replaces a cached value
    ''' is responsible for disposing the old one.
    ''' </summary>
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
    ''' <summary>Off Windows: the file lock that stands for the mutex across processes (see TryLock).</summary>
    Private lockFile As IO.FileStream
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
    Declare Function SetWindowInteger Lib "user32.dll" Alias "SetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewInteger As Integer) As Integer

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me._pagesTab = New System.Windows.Forms.TabControl()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.label1 = New System.Windows.Forms.Label()
        Me.infom = New System.Windows.Forms.Label()
        Me.mustadm = New System.Windows.Forms.Label()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me._idBox = New System.Windows.Forms.MaskedTextBox()
        Me.idininfo = New System.Windows.Forms.Label()
        Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.label52 = New System.Windows.Forms.Label()
        Me._licenseButton = New System.Windows.Forms.Button()
        Me._privacyButton = New System.Windows.Forms.Button()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.label4 = New System.Windows.Forms.Label()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.lcode3 = New System.Windows.Forms.TextBox()
        Me.label7 = New System.Windows.Forms.Label()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.label8 = New System.Windows.Forms.Label()
        Me.label9 = New System.Windows.Forms.Label()
        Me.lcode4 = New System.Windows.Forms.TextBox()
        Me.inet = New System.Windows.Forms.RadioButton()
        Me.label10 = New System.Windows.Forms.Label()
        Me.syudo = New System.Windows.Forms.RadioButton()
        Me.label11 = New System.Windows.Forms.Label()
        Me.chidd = New System.Windows.Forms.RadioButton()
        Me.label13 = New System.Windows.Forms.Label()
        Me.buttonwithNote1 = New ixnono.mb.ButtonwithNote()
        Me.buttonwithNote2 = New ixnono.mb.ButtonwithNote()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.label14 = New System.Windows.Forms.Label()
        Me.label15 = New System.Windows.Forms.Label()
        Me.mads6 = New System.Windows.Forms.TextBox()
        Me.label16 = New System.Windows.Forms.Label()
        Me.tabPage7 = New System.Windows.Forms.TabPage()
        Me.label17 = New System.Windows.Forms.Label()
        Me.linkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.label54 = New System.Windows.Forms.Label()
        Me._proxyButton = New System.Windows.Forms.Button()
        Me.tabPage8 = New System.Windows.Forms.TabPage()
        Me.label18 = New System.Windows.Forms.Label()
        Me.sererr = New System.Windows.Forms.TextBox()
        Me.label53 = New System.Windows.Forms.Label()
        Me.tabPage9 = New System.Windows.Forms.TabPage()
        Me.label19 = New System.Windows.Forms.Label()
        Me.progressBar2 = New System.Windows.Forms.ProgressBar()
        Me.label61 = New System.Windows.Forms.Label()
        Me.tabPage10 = New System.Windows.Forms.TabPage()
        Me.label20 = New System.Windows.Forms.Label()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.label21 = New System.Windows.Forms.Label()
        Me.label22 = New System.Windows.Forms.Label()
        Me.Code = New System.Windows.Forms.TextBox()
        Me.label23 = New System.Windows.Forms.Label()
        Me._serialNumberBox = New System.Windows.Forms.TextBox()
        Me.label24 = New System.Windows.Forms.Label()
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.label25 = New System.Windows.Forms.Label()
        Me.label57 = New System.Windows.Forms.Label()
        Me.code2 = New System.Windows.Forms.TextBox()
        Me.label26 = New System.Windows.Forms.Label()
        Me._activationKeyBox = New System.Windows.Forms.MaskedTextBox()
        Me._statusLabel = New System.Windows.Forms.Label()
        Me.checkBox2 = New System.Windows.Forms.CheckBox()
        Me.label55 = New System.Windows.Forms.Label()
        Me.label56 = New System.Windows.Forms.Label()
        Me.ActUrlBox = New System.Windows.Forms.TextBox()
        Me.linkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.label27 = New System.Windows.Forms.Label()
        Me.progressBar5 = New System.Windows.Forms.ProgressBar()
        Me.tabPage14 = New System.Windows.Forms.TabPage()
        Me.label28 = New System.Windows.Forms.Label()
        Me.label30 = New System.Windows.Forms.Label()
        Me._licenseCodeBox = New System.Windows.Forms.TextBox()
        Me._changeMailRadio = New System.Windows.Forms.RadioButton()
        Me.label12 = New System.Windows.Forms.Label()
        Me.chid = New System.Windows.Forms.RadioButton()
        Me.label29 = New System.Windows.Forms.Label()
        Me._manualRemoveRadio = New System.Windows.Forms.RadioButton()
        Me.label46 = New System.Windows.Forms.Label()
        Me.buttonwithNote3 = New ixnono.mb.ButtonwithNote()
        Me.buttonwithNote4 = New ixnono.mb.ButtonwithNote()
        Me.tabPage15 = New System.Windows.Forms.TabPage()
        Me.label31 = New System.Windows.Forms.Label()
        Me.label32 = New System.Windows.Forms.Label()
        Me.mailad = New System.Windows.Forms.TextBox()
        Me.linkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.tabPage16 = New System.Windows.Forms.TabPage()
        Me.label33 = New System.Windows.Forms.Label()
        Me.progressBar1 = New System.Windows.Forms.ProgressBar()
        Me.label58 = New System.Windows.Forms.Label()
        Me.tabPage17 = New System.Windows.Forms.TabPage()
        Me.label34 = New System.Windows.Forms.Label()
        Me.tabPage18 = New System.Windows.Forms.TabPage()
        Me.label36 = New System.Windows.Forms.Label()
        Me.tabPage19 = New System.Windows.Forms.TabPage()
        Me.label35 = New System.Windows.Forms.Label()
        Me.progressBar3 = New System.Windows.Forms.ProgressBar()
        Me.label59 = New System.Windows.Forms.Label()
        Me.tabPage20 = New System.Windows.Forms.TabPage()
        Me.label37 = New System.Windows.Forms.Label()
        Me.label38 = New System.Windows.Forms.Label()
        Me.linkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.tabPage21 = New System.Windows.Forms.TabPage()
        Me.label39 = New System.Windows.Forms.Label()
        Me.label40 = New System.Windows.Forms.Label()
        Me.checkBox1 = New System.Windows.Forms.CheckBox()
        Me.linkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.label60 = New System.Windows.Forms.Label()
        Me.unAuthSoftName = New System.Windows.Forms.TextBox()
        Me.tabPage22 = New System.Windows.Forms.TabPage()
        Me.label42 = New System.Windows.Forms.Label()
        Me.tabPage23 = New System.Windows.Forms.TabPage()
        Me.label41 = New System.Windows.Forms.Label()
        Me.unAuthedSoftName = New System.Windows.Forms.TextBox()
        Me.tabPage24 = New System.Windows.Forms.TabPage()
        Me.label43 = New System.Windows.Forms.Label()
        Me.progressBar4 = New System.Windows.Forms.ProgressBar()
        Me.label44 = New System.Windows.Forms.Label()
        Me.tabPage25 = New System.Windows.Forms.TabPage()
        Me.label47 = New System.Windows.Forms.Label()
        Me.label48 = New System.Windows.Forms.Label()
        Me._unAuthAccountBox = New System.Windows.Forms.TextBox()
        Me.label49 = New System.Windows.Forms.Label()
        Me._unAuthSerialBox = New System.Windows.Forms.TextBox()
        Me.label50 = New System.Windows.Forms.Label()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.linkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.label45 = New System.Windows.Forms.Label()
        Me.UnAuthedSoft_m = New System.Windows.Forms.TextBox()
        Me.label51 = New System.Windows.Forms.Label()
        Me.button1 = New System.Windows.Forms.Button()
        Me._secondLabel = New System.Windows.Forms.Label()
        Me._conditionLabel = New System.Windows.Forms.Label()
        Me._changeIdLink = New System.Windows.Forms.LinkLabel()
        Me.swid = New System.Windows.Forms.LinkLabel()
        Me.back = New System.Windows.Forms.Button()
        Me.nextb = New System.Windows.Forms.Button()
        Me.cancel = New System.Windows.Forms.Button()
        Me._autoAdvanceTimer = New System.Windows.Forms.Timer(Me.components)
        Me._focusTimer = New System.Windows.Forms.Timer(Me.components)
        Me._internetTimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me._pollTimer1 = New System.Windows.Forms.Timer(Me.components)
        Me._pollTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me._hintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.bW_tsReLoad = New System.ComponentModel.BackgroundWorker()
        Me._pagesTab.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        Me.tabPage2.SuspendLayout()
        Me.tabPage3.SuspendLayout()
        Me.tabPage4.SuspendLayout()
        Me.tabPage5.SuspendLayout()
        Me.tabPage6.SuspendLayout()
        Me.tabPage7.SuspendLayout()
        Me.tabPage8.SuspendLayout()
        Me.tabPage9.SuspendLayout()
        Me.tabPage10.SuspendLayout()
        Me.tabPage11.SuspendLayout()
        Me.tabPage12.SuspendLayout()
        Me.tabPage13.SuspendLayout()
        Me.tabPage14.SuspendLayout()
        Me.tabPage15.SuspendLayout()
        Me.tabPage16.SuspendLayout()
        Me.tabPage17.SuspendLayout()
        Me.tabPage18.SuspendLayout()
        Me.tabPage19.SuspendLayout()
        Me.tabPage20.SuspendLayout()
        Me.tabPage21.SuspendLayout()
        Me.tabPage22.SuspendLayout()
        Me.tabPage23.SuspendLayout()
        Me.tabPage24.SuspendLayout()
        Me.tabPage25.SuspendLayout()
        Me.SuspendLayout()
        '
        '_pagesTab
        '
        Me._pagesTab.Controls.Add(Me.tabPage1)
        Me._pagesTab.Controls.Add(Me.tabPage2)
        Me._pagesTab.Controls.Add(Me.tabPage3)
        Me._pagesTab.Controls.Add(Me.tabPage4)
        Me._pagesTab.Controls.Add(Me.tabPage5)
        Me._pagesTab.Controls.Add(Me.tabPage6)
        Me._pagesTab.Controls.Add(Me.tabPage7)
        Me._pagesTab.Controls.Add(Me.tabPage8)
        Me._pagesTab.Controls.Add(Me.tabPage9)
        Me._pagesTab.Controls.Add(Me.tabPage10)
        Me._pagesTab.Controls.Add(Me.tabPage11)
        Me._pagesTab.Controls.Add(Me.tabPage12)
        Me._pagesTab.Controls.Add(Me.tabPage13)
        Me._pagesTab.Controls.Add(Me.tabPage14)
        Me._pagesTab.Controls.Add(Me.tabPage15)
        Me._pagesTab.Controls.Add(Me.tabPage16)
        Me._pagesTab.Controls.Add(Me.tabPage17)
        Me._pagesTab.Controls.Add(Me.tabPage18)
        Me._pagesTab.Controls.Add(Me.tabPage19)
        Me._pagesTab.Controls.Add(Me.tabPage20)
        Me._pagesTab.Controls.Add(Me.tabPage21)
        Me._pagesTab.Controls.Add(Me.tabPage22)
        Me._pagesTab.Controls.Add(Me.tabPage23)
        Me._pagesTab.Controls.Add(Me.tabPage24)
        Me._pagesTab.Controls.Add(Me.tabPage25)
        Me._pagesTab.Location = New System.Drawing.Point(0, 34)
        Me._pagesTab.Name = "_pagesTab"
        Me._pagesTab.SelectedIndex = 0
        Me._pagesTab.Size = New System.Drawing.Size(500, 302)
        Me._pagesTab.TabIndex = 0
        AddHandler Me._pagesTab.Selecting, AddressOf Me.Tb1Selecting
        AddHandler Me._pagesTab.SelectedIndexChanged, AddressOf Me.Tb1SelectedIndexChanged
        AddHandler Me._pagesTab.KeyDown, AddressOf Me.Tb1KeyDown
        AddHandler Me._pagesTab.KeyUp, AddressOf Me.Tb1KeyUp
        AddHandler Me._pagesTab.PreviewKeyDown, AddressOf Me.Tb1PreviewKeyDown
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.label1)
        Me.tabPage1.Controls.Add(Me.infom)
        Me.tabPage1.Controls.Add(Me.mustadm)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(492, 276)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "ようこそ"
        Me.tabPage1.UseVisualStyleBackColor = True
        AddHandler Me.tabPage1.Click, AddressOf Me.TabPage1Click
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(20, 14)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(450, 54)
        Me.label1.TabIndex = 0
        Me.label1.Text = "ライセンス認証ウィザードへようこそ。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このウィザードでは、このソフトのIDの登録とライセンス認証を行います。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[次へ]を押して続行してください。"
        AddHandler Me.label1.Click, AddressOf Me.Label1Click
        '
        'infom
        '
        Me.infom.Location = New System.Drawing.Point(20, 80)
        Me.infom.Name = "infom"
        Me.infom.Size = New System.Drawing.Size(450, 90)
        Me.infom.TabIndex = 1
        Me.infom.Text = "ライセンス認証を行うと、このソフトのすべての機能をご利用いただけます。"
        '
        'mustadm
        '
        Me.mustadm.ForeColor = System.Drawing.SystemColors.GrayText
        Me.mustadm.Location = New System.Drawing.Point(20, 180)
        Me.mustadm.Name = "mustadm"
        Me.mustadm.Size = New System.Drawing.Size(450, 40)
        Me.mustadm.TabIndex = 2
        Me.mustadm.Text = "※ライセンス認証の情報は、このPCのすべてのユーザーで共有されます。認証には管理者の権限が必要になる場合があります。"
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.label2)
        Me.tabPage2.Controls.Add(Me.label3)
        Me.tabPage2.Controls.Add(Me._idBox)
        Me.tabPage2.Controls.Add(Me.idininfo)
        Me.tabPage2.Controls.Add(Me.linkLabel1)
        Me.tabPage2.Controls.Add(Me.label52)
        Me.tabPage2.Controls.Add(Me._licenseButton)
        Me.tabPage2.Controls.Add(Me._privacyButton)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(492, 276)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "IDの入力"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(20, 14)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(450, 30)
        Me.label2.TabIndex = 0
        Me.label2.Text = "お手持ちのIDを入力して、[登録]を押してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IDは、製品に添付されているか、ご購入の際にお知らせしています。"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(20, 62)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(60, 14)
        Me.label3.TabIndex = 1
        Me.label3.Text = "ID(&I):"
        '
        '_idBox
        '
        Me._idBox.AsciiOnly = True
        Me._idBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._idBox.Location = New System.Drawing.Point(84, 58)
        Me._idBox.Mask = ">aaaaa-AAAAA-AAAAA-AAAAA-AAAAA"
        Me._idBox.Name = "_idBox"
        Me._idBox.Size = New System.Drawing.Size(230, 19)
        Me._idBox.TabIndex = 2
        Me._hintToolTip.SetToolTip(Me._idBox, "IDは、英字の大文字と小文字を区別しません。")
        AddHandler Me._idBox.TextChanged, AddressOf Me.MaskedTextBox1TextChanged
        AddHandler Me._idBox.MaskInputRejected, AddressOf Me.MaskedTextBox1MaskInputRejected
        '
        'idininfo
        '
        Me.idininfo.Location = New System.Drawing.Point(84, 84)
        Me.idininfo.Name = "idininfo"
        Me.idininfo.Size = New System.Drawing.Size(380, 14)
        Me.idininfo.TabIndex = 3
        Me.idininfo.Text = "IDを入力してください。"
        '
        'linkLabel1
        '
        Me.linkLabel1.Location = New System.Drawing.Point(20, 112)
        Me.linkLabel1.Name = "linkLabel1"
        Me.linkLabel1.Size = New System.Drawing.Size(450, 14)
        Me.linkLabel1.TabIndex = 4
        Me.linkLabel1.Text = "IDをお持ちでない場合は、こちらからご購入いただけます。"
        AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
        '
        'label52
        '
        Me.label52.Location = New System.Drawing.Point(20, 150)
        Me.label52.Name = "label52"
        Me.label52.Size = New System.Drawing.Size(450, 30)
        Me.label52.TabIndex = 5
        Me.label52.Text = "IDを登録する際に、使用許諾契約書への同意を確認します。登録の前に、使用許諾契約書とプライバシーポリシーをお読みください。"
        '
        '_licenseButton
        '
        Me._licenseButton.Location = New System.Drawing.Point(20, 188)
        Me._licenseButton.Name = "_licenseButton"
        Me._licenseButton.Size = New System.Drawing.Size(170, 26)
        Me._licenseButton.TabIndex = 6
        Me._licenseButton.Text = "使用許諾契約書(&L)..."
        Me._licenseButton.UseVisualStyleBackColor = True
        AddHandler Me._licenseButton.Click, AddressOf Me.LicenseButtonClick
        '
        '_privacyButton
        '
        Me._privacyButton.Location = New System.Drawing.Point(198, 188)
        Me._privacyButton.Name = "_privacyButton"
        Me._privacyButton.Size = New System.Drawing.Size(190, 26)
        Me._privacyButton.TabIndex = 7
        Me._privacyButton.Text = "プライバシーポリシー(&P)..."
        Me._privacyButton.UseVisualStyleBackColor = True
        AddHandler Me._privacyButton.Click, AddressOf Me.PrivacyButtonClick
        '
        'tabPage3
        '
        Me.tabPage3.Controls.Add(Me.label4)
        Me.tabPage3.Location = New System.Drawing.Point(4, 22)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage3.Size = New System.Drawing.Size(492, 276)
        Me.tabPage3.TabIndex = 2
        Me.tabPage3.Text = "IDの確認"
        Me.tabPage3.UseVisualStyleBackColor = True
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(20, 14)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(450, 80)
        Me.label4.TabIndex = 0
        Me.label4.Text = "入力されたIDは、このソフトでは使用できません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IDに誤りがないか確認して、[戻る]を押してもう一度入力してください。"
        '
        'tabPage4
        '
        Me.tabPage4.Controls.Add(Me.label5)
        Me.tabPage4.Controls.Add(Me.label6)
        Me.tabPage4.Controls.Add(Me.lcode3)
        Me.tabPage4.Controls.Add(Me.label7)
        Me.tabPage4.Location = New System.Drawing.Point(4, 22)
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage4.Size = New System.Drawing.Size(492, 276)
        Me.tabPage4.TabIndex = 3
        Me.tabPage4.Text = "IDの登録完了"
        Me.tabPage4.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(20, 14)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(450, 20)
        Me.label5.TabIndex = 0
        Me.label5.Text = "IDを登録しました。"
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(20, 50)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(110, 14)
        Me.label6.TabIndex = 1
        Me.label6.Text = "ライセンスコード:"
        '
        'lcode3
        '
        Me.lcode3.Location = New System.Drawing.Point(136, 46)
        Me.lcode3.Name = "lcode3"
        Me.lcode3.ReadOnly = True
        Me.lcode3.Size = New System.Drawing.Size(200, 19)
        Me.lcode3.TabIndex = 2
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(20, 84)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(450, 40)
        Me.label7.TabIndex = 3
        Me.label7.Text = "続いて、ライセンス認証を行います。[次へ]を押してください。"
        '
        'tabPage5
        '
        Me.tabPage5.Controls.Add(Me.label8)
        Me.tabPage5.Controls.Add(Me.label9)
        Me.tabPage5.Controls.Add(Me.lcode4)
        Me.tabPage5.Controls.Add(Me.inet)
        Me.tabPage5.Controls.Add(Me.label10)
        Me.tabPage5.Controls.Add(Me.syudo)
        Me.tabPage5.Controls.Add(Me.label11)
        Me.tabPage5.Controls.Add(Me.chidd)
        Me.tabPage5.Controls.Add(Me.label13)
        Me.tabPage5.Controls.Add(Me.buttonwithNote1)
        Me.tabPage5.Controls.Add(Me.buttonwithNote2)
        Me.tabPage5.Location = New System.Drawing.Point(4, 22)
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage5.Size = New System.Drawing.Size(492, 276)
        Me.tabPage5.TabIndex = 4
        Me.tabPage5.Text = "ライセンス認証の方法"
        Me.tabPage5.UseVisualStyleBackColor = True
        '
        'label8
        '
        Me.label8.Location = New System.Drawing.Point(20, 10)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(450, 18)
        Me.label8.TabIndex = 0
        Me.label8.Text = "ライセンス認証の方法を選んで、[次へ]を押してください。"
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(20, 38)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(110, 14)
        Me.label9.TabIndex = 1
        Me.label9.Text = "ライセンスコード:"
        '
        'lcode4
        '
        Me.lcode4.Location = New System.Drawing.Point(136, 34)
        Me.lcode4.Name = "lcode4"
        Me.lcode4.ReadOnly = True
        Me.lcode4.Size = New System.Drawing.Size(200, 19)
        Me.lcode4.TabIndex = 2
        '
        'inet
        '
        Me.inet.Checked = True
        Me.inet.Location = New System.Drawing.Point(20, 70)
        Me.inet.Name = "inet"
        Me.inet.Size = New System.Drawing.Size(450, 18)
        Me.inet.TabIndex = 3
        Me.inet.Text = "インターネットで認証する(推奨)(&I)"
        Me.inet.UseVisualStyleBackColor = True
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(38, 90)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(430, 28)
        Me.label10.TabIndex = 4
        Me.label10.Text = "インターネットに接続して、自動でライセンス認証を行います。"
        '
        'syudo
        '
        Me.syudo.Location = New System.Drawing.Point(20, 124)
        Me.syudo.Name = "syudo"
        Me.syudo.Size = New System.Drawing.Size(450, 18)
        Me.syudo.TabIndex = 5
        Me.syudo.Text = "手動で認証する(&M)"
        Me.syudo.UseVisualStyleBackColor = True
        AddHandler Me.syudo.CheckedChanged, AddressOf Me.SyudoCheckedChanged
        '
        'label11
        '
        Me.label11.Location = New System.Drawing.Point(38, 144)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(430, 28)
        Me.label11.TabIndex = 6
        Me.label11.Text = "製造者から認証キーを取得して入力します。このPCがインターネットに接続できない場合に選んでください。"
        '
        'chidd
        '
        Me.chidd.Location = New System.Drawing.Point(20, 180)
        Me.chidd.Name = "chidd"
        Me.chidd.Size = New System.Drawing.Size(450, 18)
        Me.chidd.TabIndex = 7
        Me.chidd.Text = "IDを変更する(&C)"
        Me.chidd.UseVisualStyleBackColor = True
        '
        'label13
        '
        Me.label13.Location = New System.Drawing.Point(38, 200)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(430, 16)
        Me.label13.TabIndex = 8
        Me.label13.Text = "別のIDを入力しなおします。"
        '
        'buttonwithNote1
        '
        Me.buttonwithNote1.Location = New System.Drawing.Point(20, 70)
        Me.buttonwithNote1.Name = "buttonwithNote1"
        Me.buttonwithNote1.Note = "インターネットに接続して、自動でライセンス認証を行います。"
        Me.buttonwithNote1.Size = New System.Drawing.Size(450, 50)
        Me.buttonwithNote1.TabIndex = 9
        Me.buttonwithNote1.Text = "インターネットで認証する(推奨)(&I)"
        Me.buttonwithNote1.Text2 = "インターネットで認証する(推奨)(&I)"
        AddHandler Me.buttonwithNote1.Click, AddressOf Me.ButtonwithNote1Click
        '
        'buttonwithNote2
        '
        Me.buttonwithNote2.Location = New System.Drawing.Point(20, 124)
        Me.buttonwithNote2.Name = "buttonwithNote2"
        Me.buttonwithNote2.Note = "製造者から認証キーを取得して入力します。"
        Me.buttonwithNote2.Size = New System.Drawing.Size(450, 50)
        Me.buttonwithNote2.TabIndex = 10
        Me.buttonwithNote2.Text = "手動で認証する(&M)"
        Me.buttonwithNote2.Text2 = "手動で認証する(&M)"
        AddHandler Me.buttonwithNote2.Click, AddressOf Me.ButtonwithNote2Click
        '
        'tabPage6
        '
        Me.tabPage6.Controls.Add(Me.label14)
        Me.tabPage6.Controls.Add(Me.label15)
        Me.tabPage6.Controls.Add(Me.mads6)
        Me.tabPage6.Controls.Add(Me.label16)
        Me.tabPage6.Location = New System.Drawing.Point(4, 22)
        Me.tabPage6.Name = "tabPage6"
        Me.tabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage6.Size = New System.Drawing.Size(492, 276)
        Me.tabPage6.TabIndex = 5
        Me.tabPage6.Text = "メールアドレスの入力"
        Me.tabPage6.UseVisualStyleBackColor = True
        '
        'label14
        '
        Me.label14.Location = New System.Drawing.Point(20, 14)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(450, 30)
        Me.label14.TabIndex = 0
        Me.label14.Text = "ライセンス認証に使用するメールアドレスを入力して、[認証]を押してください。"
        '
        'label15
        '
        Me.label15.Location = New System.Drawing.Point(20, 62)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(120, 14)
        Me.label15.TabIndex = 1
        Me.label15.Text = "メールアドレス(&E):"
        '
        'mads6
        '
        Me.mads6.Location = New System.Drawing.Point(146, 58)
        Me.mads6.Name = "mads6"
        Me.mads6.Size = New System.Drawing.Size(300, 19)
        Me.mads6.TabIndex = 2
        '
        'label16
        '
        Me.label16.Location = New System.Drawing.Point(20, 96)
        Me.label16.Name = "label16"
        Me.label16.Size = New System.Drawing.Size(450, 30)
        Me.label16.TabIndex = 3
        Me.label16.Text = "入力したメールアドレスは、ライセンスの管理と製造者からのご連絡にのみ使用します。"
        '
        'tabPage7
        '
        Me.tabPage7.Controls.Add(Me.label17)
        Me.tabPage7.Controls.Add(Me.linkLabel2)
        Me.tabPage7.Controls.Add(Me.label54)
        Me.tabPage7.Controls.Add(Me._proxyButton)
        Me.tabPage7.Location = New System.Drawing.Point(4, 22)
        Me.tabPage7.Name = "tabPage7"
        Me.tabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage7.Size = New System.Drawing.Size(492, 276)
        Me.tabPage7.TabIndex = 6
        Me.tabPage7.Text = "サーバーに接続できません"
        Me.tabPage7.UseVisualStyleBackColor = True
        '
        'label17
        '
        Me.label17.Location = New System.Drawing.Point(20, 14)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(450, 58)
        Me.label17.TabIndex = 0
        Me.label17.Text = "サーバーに接続できませんでした。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "インターネットへの接続を確認して、[戻る]を押してもう一度お試しください。インターネットに接続できない場合は、手動で認証してください。"
        '
        'linkLabel2
        '
        Me.linkLabel2.Location = New System.Drawing.Point(20, 80)
        Me.linkLabel2.Name = "linkLabel2"
        Me.linkLabel2.Size = New System.Drawing.Size(450, 14)
        Me.linkLabel2.TabIndex = 1
        Me.linkLabel2.Text = "エラーの詳細を表示する"
        AddHandler Me.linkLabel2.LinkClicked, AddressOf Me.LinkLabel2LinkClicked
        '
        'label54
        '
        Me.label54.Location = New System.Drawing.Point(20, 112)
        Me.label54.Name = "label54"
        Me.label54.Size = New System.Drawing.Size(450, 30)
        Me.label54.TabIndex = 2
        Me.label54.Text = "プロキシサーバーを使用している場合は、[プロキシの設定]で設定してから、もう一度お試しください。"
        '
        '_proxyButton
        '
        Me._proxyButton.Location = New System.Drawing.Point(20, 148)
        Me._proxyButton.Name = "_proxyButton"
        Me._proxyButton.Size = New System.Drawing.Size(170, 26)
        Me._proxyButton.TabIndex = 3
        Me._proxyButton.Text = "プロキシの設定(&P)..."
        Me._proxyButton.UseVisualStyleBackColor = True
        AddHandler Me._proxyButton.Click, AddressOf Me.ProxyButtonClick
        '
        'tabPage8
        '
        Me.tabPage8.Controls.Add(Me.label18)
        Me.tabPage8.Controls.Add(Me.sererr)
        Me.tabPage8.Controls.Add(Me.label53)
        Me.tabPage8.Location = New System.Drawing.Point(4, 22)
        Me.tabPage8.Name = "tabPage8"
        Me.tabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage8.Size = New System.Drawing.Size(492, 276)
        Me.tabPage8.TabIndex = 7
        Me.tabPage8.Text = "サーバーからのお知らせ"
        Me.tabPage8.UseVisualStyleBackColor = True
        '
        'label18
        '
        Me.label18.Location = New System.Drawing.Point(20, 10)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(450, 16)
        Me.label18.TabIndex = 0
        Me.label18.Text = "サーバーから次のメッセージが返されました。"
        '
        'sererr
        '
        Me.sererr.Location = New System.Drawing.Point(20, 30)
        Me.sererr.Multiline = True
        Me.sererr.Name = "sererr"
        Me.sererr.ReadOnly = True
        Me.sererr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.sererr.Size = New System.Drawing.Size(450, 150)
        Me.sererr.TabIndex = 1
        '
        'label53
        '
        Me.label53.Location = New System.Drawing.Point(20, 188)
        Me.label53.Name = "label53"
        Me.label53.Size = New System.Drawing.Size(450, 30)
        Me.label53.TabIndex = 2
        Me.label53.Text = "内容を確認して、[戻る]を押してください。"
        '
        'tabPage9
        '
        Me.tabPage9.Controls.Add(Me.label19)
        Me.tabPage9.Controls.Add(Me.progressBar2)
        Me.tabPage9.Controls.Add(Me.label61)
        Me.tabPage9.Location = New System.Drawing.Point(4, 22)
        Me.tabPage9.Name = "tabPage9"
        Me.tabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage9.Size = New System.Drawing.Size(492, 276)
        Me.tabPage9.TabIndex = 8
        Me.tabPage9.Text = "ライセンス認証中"
        Me.tabPage9.UseVisualStyleBackColor = True
        '
        'label19
        '
        Me.label19.Location = New System.Drawing.Point(20, 14)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(450, 20)
        Me.label19.TabIndex = 0
        Me.label19.Text = "ライセンス認証を行っています。しばらくお待ちください..."
        '
        'progressBar2
        '
        Me.progressBar2.Location = New System.Drawing.Point(20, 44)
        Me.progressBar2.Name = "progressBar2"
        Me.progressBar2.Size = New System.Drawing.Size(450, 20)
        Me.progressBar2.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progressBar2.TabIndex = 1
        '
        'label61
        '
        Me.label61.Location = New System.Drawing.Point(20, 76)
        Me.label61.Name = "label61"
        Me.label61.Size = New System.Drawing.Size(450, 20)
        Me.label61.TabIndex = 2
        Me.label61.Text = "処理が終わるまで、このウィザードを閉じないでください。"
        '
        'tabPage10
        '
        Me.tabPage10.Controls.Add(Me.label20)
        Me.tabPage10.Location = New System.Drawing.Point(4, 22)
        Me.tabPage10.Name = "tabPage10"
        Me.tabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage10.Size = New System.Drawing.Size(492, 276)
        Me.tabPage10.TabIndex = 9
        Me.tabPage10.Text = "ライセンス認証の完了"
        Me.tabPage10.UseVisualStyleBackColor = True
        '
        'label20
        '
        Me.label20.Location = New System.Drawing.Point(20, 14)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(450, 60)
        Me.label20.TabIndex = 0
        Me.label20.Text = "ライセンス認証が完了しました。ご利用ありがとうございます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[閉じる]を押して、ウィザードを終了してください。"
        '
        'tabPage11
        '
        Me.tabPage11.Controls.Add(Me.label21)
        Me.tabPage11.Controls.Add(Me.label22)
        Me.tabPage11.Controls.Add(Me.Code)
        Me.tabPage11.Controls.Add(Me.label23)
        Me.tabPage11.Controls.Add(Me._serialNumberBox)
        Me.tabPage11.Controls.Add(Me.label24)
        Me.tabPage11.Location = New System.Drawing.Point(4, 22)
        Me.tabPage11.Name = "tabPage11"
        Me.tabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage11.Size = New System.Drawing.Size(492, 276)
        Me.tabPage11.TabIndex = 10
        Me.tabPage11.Text = "手動でのライセンス認証"
        Me.tabPage11.UseVisualStyleBackColor = True
        '
        'label21
        '
        Me.label21.Location = New System.Drawing.Point(20, 10)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(450, 30)
        Me.label21.TabIndex = 0
        Me.label21.Text = "次の認証コードとSIDを製造者にご連絡いただくか、専用Webサイトでご入力いただいて、認証キーを取得してください。"
        '
        'label22
        '
        Me.label22.Location = New System.Drawing.Point(20, 56)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(110, 14)
        Me.label22.TabIndex = 1
        Me.label22.Text = "認証コード:"
        '
        'Code
        '
        Me.Code.Location = New System.Drawing.Point(136, 52)
        Me.Code.Name = "Code"
        Me.Code.ReadOnly = True
        Me.Code.Size = New System.Drawing.Size(310, 19)
        Me.Code.TabIndex = 2
        '
        'label23
        '
        Me.label23.Location = New System.Drawing.Point(20, 84)
        Me.label23.Name = "label23"
        Me.label23.Size = New System.Drawing.Size(110, 14)
        Me.label23.TabIndex = 3
        Me.label23.Text = "SID:"
        '
        '_serialNumberBox
        '
        Me._serialNumberBox.Location = New System.Drawing.Point(136, 80)
        Me._serialNumberBox.Name = "_serialNumberBox"
        Me._serialNumberBox.ReadOnly = True
        Me._serialNumberBox.Size = New System.Drawing.Size(310, 19)
        Me._serialNumberBox.TabIndex = 4
        '
        'label24
        '
        Me.label24.Location = New System.Drawing.Point(20, 116)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(450, 30)
        Me.label24.TabIndex = 5
        Me.label24.Text = "認証キーを取得したら、[次へ]を押してください。"
        '
        'tabPage12
        '
        Me.tabPage12.Controls.Add(Me.label25)
        Me.tabPage12.Controls.Add(Me.label57)
        Me.tabPage12.Controls.Add(Me.code2)
        Me.tabPage12.Controls.Add(Me.label26)
        Me.tabPage12.Controls.Add(Me._activationKeyBox)
        Me.tabPage12.Controls.Add(Me._statusLabel)
        Me.tabPage12.Controls.Add(Me.checkBox2)
        Me.tabPage12.Controls.Add(Me.label55)
        Me.tabPage12.Controls.Add(Me.label56)
        Me.tabPage12.Controls.Add(Me.ActUrlBox)
        Me.tabPage12.Controls.Add(Me.linkLabel4)
        Me.tabPage12.Location = New System.Drawing.Point(4, 22)
        Me.tabPage12.Name = "tabPage12"
        Me.tabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage12.Size = New System.Drawing.Size(492, 276)
        Me.tabPage12.TabIndex = 11
        Me.tabPage12.Text = "認証キーの入力"
        Me.tabPage12.UseVisualStyleBackColor = True
        '
        'label25
        '
        Me.label25.Location = New System.Drawing.Point(20, 10)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(450, 16)
        Me.label25.TabIndex = 0
        Me.label25.Text = "取得した認証キーを入力して、[認証]を押してください。"
        '
        'label57
        '
        Me.label57.Location = New System.Drawing.Point(20, 38)
        Me.label57.Name = "label57"
        Me.label57.Size = New System.Drawing.Size(110, 14)
        Me.label57.TabIndex = 1
        Me.label57.Text = "認証コード:"
        '
        'code2
        '
        Me.code2.Location = New System.Drawing.Point(136, 34)
        Me.code2.Name = "code2"
        Me.code2.ReadOnly = True
        Me.code2.Size = New System.Drawing.Size(340, 19)
        Me.code2.TabIndex = 2
        '
        'label26
        '
        Me.label26.Location = New System.Drawing.Point(20, 66)
        Me.label26.Name = "label26"
        Me.label26.Size = New System.Drawing.Size(110, 14)
        Me.label26.TabIndex = 3
        Me.label26.Text = "認証キー(&K):"
        '
        '_activationKeyBox
        '
        Me._activationKeyBox.AsciiOnly = True
        Me._activationKeyBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me._activationKeyBox.Location = New System.Drawing.Point(136, 62)
        Me._activationKeyBox.Mask = ">AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA"
        Me._activationKeyBox.Name = "_activationKeyBox"
        Me._activationKeyBox.Size = New System.Drawing.Size(340, 19)
        Me._activationKeyBox.TabIndex = 4
        Me._hintToolTip.SetToolTip(Me._activationKeyBox, "36文字の認証キー、または6桁ずつ8組の数字を入力します。")
        AddHandler Me._activationKeyBox.TextChanged, AddressOf Me.KeyyTextChanged
        '
        '_statusLabel
        '
        Me._statusLabel.Location = New System.Drawing.Point(136, 86)
        Me._statusLabel.Name = "_statusLabel"
        Me._statusLabel.Size = New System.Drawing.Size(340, 14)
        Me._statusLabel.TabIndex = 5
        Me._statusLabel.Text = "認証キーを入力してください。"
        '
        'checkBox2
        '
        Me.checkBox2.Location = New System.Drawing.Point(136, 104)
        Me.checkBox2.Name = "checkBox2"
        Me.checkBox2.Size = New System.Drawing.Size(340, 18)
        Me.checkBox2.TabIndex = 6
        Me.checkBox2.Text = "数字だけで入力する(&D)"
        Me.checkBox2.UseVisualStyleBackColor = True
        Me.checkBox2.Visible = False
        AddHandler Me.checkBox2.CheckedChanged, AddressOf Me.CheckBox2CheckedChanged
        '
        'label55
        '
        Me.label55.Location = New System.Drawing.Point(20, 134)
        Me.label55.Name = "label55"
        Me.label55.Size = New System.Drawing.Size(450, 16)
        Me.label55.TabIndex = 7
        Me.label55.Text = "次のWebサイトでも、認証キーを取得できます。"
        '
        'label56
        '
        Me.label56.Location = New System.Drawing.Point(20, 160)
        Me.label56.Name = "label56"
        Me.label56.Size = New System.Drawing.Size(110, 14)
        Me.label56.TabIndex = 8
        Me.label56.Text = "URL:"
        '
        'ActUrlBox
        '
        Me.ActUrlBox.Location = New System.Drawing.Point(136, 156)
        Me.ActUrlBox.Name = "ActUrlBox"
        Me.ActUrlBox.ReadOnly = True
        Me.ActUrlBox.Size = New System.Drawing.Size(340, 19)
        Me.ActUrlBox.TabIndex = 9
        '
        'linkLabel4
        '
        Me.linkLabel4.Location = New System.Drawing.Point(136, 182)
        Me.linkLabel4.Name = "linkLabel4"
        Me.linkLabel4.Size = New System.Drawing.Size(340, 14)
        Me.linkLabel4.TabIndex = 10
        Me.linkLabel4.Text = "Webサイトを開いて認証キーを取得する"
        AddHandler Me.linkLabel4.LinkClicked, AddressOf Me.LinkLabel4LinkClicked
        '
        'tabPage13
        '
        Me.tabPage13.Controls.Add(Me.label27)
        Me.tabPage13.Controls.Add(Me.progressBar5)
        Me.tabPage13.Location = New System.Drawing.Point(4, 22)
        Me.tabPage13.Name = "tabPage13"
        Me.tabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage13.Size = New System.Drawing.Size(492, 276)
        Me.tabPage13.TabIndex = 12
        Me.tabPage13.Text = "認証キーの確認"
        Me.tabPage13.UseVisualStyleBackColor = True
        '
        'label27
        '
        Me.label27.Location = New System.Drawing.Point(20, 14)
        Me.label27.Name = "label27"
        Me.label27.Size = New System.Drawing.Size(450, 20)
        Me.label27.TabIndex = 0
        Me.label27.Text = "認証キーを確認しています。しばらくお待ちください..."
        '
        'progressBar5
        '
        Me.progressBar5.Location = New System.Drawing.Point(20, 44)
        Me.progressBar5.Name = "progressBar5"
        Me.progressBar5.Size = New System.Drawing.Size(450, 20)
        Me.progressBar5.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progressBar5.TabIndex = 1
        '
        'tabPage14
        '
        Me.tabPage14.Controls.Add(Me.label28)
        Me.tabPage14.Controls.Add(Me.label30)
        Me.tabPage14.Controls.Add(Me._licenseCodeBox)
        Me.tabPage14.Controls.Add(Me._changeMailRadio)
        Me.tabPage14.Controls.Add(Me.label12)
        Me.tabPage14.Controls.Add(Me.chid)
        Me.tabPage14.Controls.Add(Me.label29)
        Me.tabPage14.Controls.Add(Me._manualRemoveRadio)
        Me.tabPage14.Controls.Add(Me.label46)
        Me.tabPage14.Controls.Add(Me.buttonwithNote3)
        Me.tabPage14.Controls.Add(Me.buttonwithNote4)
        Me.tabPage14.Location = New System.Drawing.Point(4, 22)
        Me.tabPage14.Name = "tabPage14"
        Me.tabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage14.Size = New System.Drawing.Size(492, 276)
        Me.tabPage14.TabIndex = 13
        Me.tabPage14.Text = "ライセンス認証済み"
        Me.tabPage14.UseVisualStyleBackColor = True
        '
        'label28
        '
        Me.label28.Location = New System.Drawing.Point(20, 8)
        Me.label28.Name = "label28"
        Me.label28.Size = New System.Drawing.Size(450, 16)
        Me.label28.TabIndex = 0
        Me.label28.Text = "このソフトはライセンス認証済みです。行う操作を選んで、[次へ]を押してください。"
        '
        'label30
        '
        Me.label30.Location = New System.Drawing.Point(20, 34)
        Me.label30.Name = "label30"
        Me.label30.Size = New System.Drawing.Size(110, 14)
        Me.label30.TabIndex = 1
        Me.label30.Text = "ライセンスコード:"
        '
        '_licenseCodeBox
        '
        Me._licenseCodeBox.Location = New System.Drawing.Point(136, 30)
        Me._licenseCodeBox.Name = "_licenseCodeBox"
        Me._licenseCodeBox.ReadOnly = True
        Me._licenseCodeBox.Size = New System.Drawing.Size(200, 19)
        Me._licenseCodeBox.TabIndex = 2
        '
        '_changeMailRadio
        '
        Me._changeMailRadio.Checked = True
        Me._changeMailRadio.Location = New System.Drawing.Point(20, 62)
        Me._changeMailRadio.Name = "_changeMailRadio"
        Me._changeMailRadio.Size = New System.Drawing.Size(450, 18)
        Me._changeMailRadio.TabIndex = 3
        Me._changeMailRadio.Text = "登録メールアドレスを変更する(&M)"
        Me._changeMailRadio.UseVisualStyleBackColor = True
        '
        'label12
        '
        Me.label12.Location = New System.Drawing.Point(38, 82)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(430, 16)
        Me.label12.TabIndex = 4
        Me.label12.Text = "ライセンス認証に使用するメールアドレスを変更します。"
        '
        'chid
        '
        Me.chid.Location = New System.Drawing.Point(20, 106)
        Me.chid.Name = "chid"
        Me.chid.Size = New System.Drawing.Size(450, 18)
        Me.chid.TabIndex = 5
        Me.chid.Text = "IDを変更する(&C)"
        Me.chid.UseVisualStyleBackColor = True
        '
        'label29
        '
        Me.label29.Location = New System.Drawing.Point(38, 126)
        Me.label29.Name = "label29"
        Me.label29.Size = New System.Drawing.Size(430, 16)
        Me.label29.TabIndex = 6
        Me.label29.Text = "別のIDを入力しなおします。"
        '
        '_manualRemoveRadio
        '
        Me._manualRemoveRadio.Location = New System.Drawing.Point(20, 150)
        Me._manualRemoveRadio.Name = "_manualRemoveRadio"
        Me._manualRemoveRadio.Size = New System.Drawing.Size(450, 18)
        Me._manualRemoveRadio.TabIndex = 7
        Me._manualRemoveRadio.Text = "ライセンス認証を解除する(&R)"
        Me._manualRemoveRadio.UseVisualStyleBackColor = True
        '
        'label46
        '
        Me.label46.Location = New System.Drawing.Point(38, 170)
        Me.label46.Name = "label46"
        Me.label46.Size = New System.Drawing.Size(430, 28)
        Me.label46.TabIndex = 8
        Me.label46.Text = "このPCのライセンス認証を解除して、ほかのPCで認証できるようにします。"
        '
        'buttonwithNote3
        '
        Me.buttonwithNote3.Location = New System.Drawing.Point(20, 62)
        Me.buttonwithNote3.Name = "buttonwithNote3"
        Me.buttonwithNote3.Note = "ライセンス認証に使用するメールアドレスを変更します。"
        Me.buttonwithNote3.Size = New System.Drawing.Size(450, 50)
        Me.buttonwithNote3.TabIndex = 9
        Me.buttonwithNote3.Text = "登録メールアドレスを変更する(&M)"
        Me.buttonwithNote3.Text2 = "登録メールアドレスを変更する(&M)"
        AddHandler Me.buttonwithNote3.Click, AddressOf Me.ButtonwithNote3Click
        '
        'buttonwithNote4
        '
        Me.buttonwithNote4.Location = New System.Drawing.Point(20, 118)
        Me.buttonwithNote4.Name = "buttonwithNote4"
        Me.buttonwithNote4.Note = "このPCのライセンス認証を解除して、ほかのPCで認証できるようにします。"
        Me.buttonwithNote4.Size = New System.Drawing.Size(450, 50)
        Me.buttonwithNote4.TabIndex = 10
        Me.buttonwithNote4.Text = "ライセンス認証を解除する(&R)"
        Me.buttonwithNote4.Text2 = "ライセンス認証を解除する(&R)"
        AddHandler Me.buttonwithNote4.Click, AddressOf Me.ButtonwithNote4Click
        '
        'tabPage15
        '
        Me.tabPage15.Controls.Add(Me.label31)
        Me.tabPage15.Controls.Add(Me.label32)
        Me.tabPage15.Controls.Add(Me.mailad)
        Me.tabPage15.Controls.Add(Me.linkLabel5)
        Me.tabPage15.Location = New System.Drawing.Point(4, 22)
        Me.tabPage15.Name = "tabPage15"
        Me.tabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage15.Size = New System.Drawing.Size(492, 276)
        Me.tabPage15.TabIndex = 14
        Me.tabPage15.Text = "登録メールアドレスの変更"
        Me.tabPage15.UseVisualStyleBackColor = True
        '
        'label31
        '
        Me.label31.Location = New System.Drawing.Point(20, 14)
        Me.label31.Name = "label31"
        Me.label31.Size = New System.Drawing.Size(450, 30)
        Me.label31.TabIndex = 0
        Me.label31.Text = "新しいメールアドレスを入力して、[変更]を押してください。"
        '
        'label32
        '
        Me.label32.Location = New System.Drawing.Point(20, 62)
        Me.label32.Name = "label32"
        Me.label32.Size = New System.Drawing.Size(120, 14)
        Me.label32.TabIndex = 1
        Me.label32.Text = "メールアドレス(&E):"
        '
        'mailad
        '
        Me.mailad.Location = New System.Drawing.Point(146, 58)
        Me.mailad.Name = "mailad"
        Me.mailad.Size = New System.Drawing.Size(300, 19)
        Me.mailad.TabIndex = 2
        '
        'linkLabel5
        '
        Me.linkLabel5.Location = New System.Drawing.Point(146, 86)
        Me.linkLabel5.Name = "linkLabel5"
        Me.linkLabel5.Size = New System.Drawing.Size(300, 14)
        Me.linkLabel5.TabIndex = 3
        Me.linkLabel5.Text = "メールアドレスを登録しない"
        AddHandler Me.linkLabel5.LinkClicked, AddressOf Me.LinkLabel5LinkClicked
        '
        'tabPage16
        '
        Me.tabPage16.Controls.Add(Me.label33)
        Me.tabPage16.Controls.Add(Me.progressBar1)
        Me.tabPage16.Controls.Add(Me.label58)
        Me.tabPage16.Location = New System.Drawing.Point(4, 22)
        Me.tabPage16.Name = "tabPage16"
        Me.tabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage16.Size = New System.Drawing.Size(492, 276)
        Me.tabPage16.TabIndex = 15
        Me.tabPage16.Text = "メールアドレスを変更中"
        Me.tabPage16.UseVisualStyleBackColor = True
        '
        'label33
        '
        Me.label33.Location = New System.Drawing.Point(20, 14)
        Me.label33.Name = "label33"
        Me.label33.Size = New System.Drawing.Size(450, 20)
        Me.label33.TabIndex = 0
        Me.label33.Text = "登録メールアドレスを変更しています。しばらくお待ちください..."
        '
        'progressBar1
        '
        Me.progressBar1.Location = New System.Drawing.Point(20, 44)
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(450, 20)
        Me.progressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progressBar1.TabIndex = 1
        '
        'label58
        '
        Me.label58.Location = New System.Drawing.Point(20, 76)
        Me.label58.Name = "label58"
        Me.label58.Size = New System.Drawing.Size(450, 20)
        Me.label58.TabIndex = 2
        Me.label58.Text = "処理が終わるまで、このウィザードを閉じないでください。"
        '
        'tabPage17
        '
        Me.tabPage17.Controls.Add(Me.label34)
        Me.tabPage17.Location = New System.Drawing.Point(4, 22)
        Me.tabPage17.Name = "tabPage17"
        Me.tabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage17.Size = New System.Drawing.Size(492, 276)
        Me.tabPage17.TabIndex = 16
        Me.tabPage17.Text = "メールアドレスの変更完了"
        Me.tabPage17.UseVisualStyleBackColor = True
        '
        'label34
        '
        Me.label34.Location = New System.Drawing.Point(20, 14)
        Me.label34.Name = "label34"
        Me.label34.Size = New System.Drawing.Size(450, 60)
        Me.label34.TabIndex = 0
        Me.label34.Text = "登録メールアドレスを変更しました。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[閉じる]を押して、ウィザードを終了してください。"
        '
        'tabPage18
        '
        Me.tabPage18.Controls.Add(Me.label36)
        Me.tabPage18.Location = New System.Drawing.Point(4, 22)
        Me.tabPage18.Name = "tabPage18"
        Me.tabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage18.Size = New System.Drawing.Size(492, 276)
        Me.tabPage18.TabIndex = 17
        Me.tabPage18.Text = "ライセンス認証を完了できません"
        Me.tabPage18.UseVisualStyleBackColor = True
        '
        'label36
        '
        Me.label36.Location = New System.Drawing.Point(20, 14)
        Me.label36.Name = "label36"
        Me.label36.Size = New System.Drawing.Size(450, 60)
        Me.label36.TabIndex = 0
        Me.label36.Text = "ライセンス認証を完了できませんでした。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[戻る]を押して、もう一度お試しください。"
        '
        'tabPage19
        '
        Me.tabPage19.Controls.Add(Me.label35)
        Me.tabPage19.Controls.Add(Me.progressBar3)
        Me.tabPage19.Controls.Add(Me.label59)
        Me.tabPage19.Location = New System.Drawing.Point(4, 22)
        Me.tabPage19.Name = "tabPage19"
        Me.tabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage19.Size = New System.Drawing.Size(492, 276)
        Me.tabPage19.TabIndex = 18
        Me.tabPage19.Text = "サーバーに接続中"
        Me.tabPage19.UseVisualStyleBackColor = True
        '
        'label35
        '
        Me.label35.Location = New System.Drawing.Point(20, 14)
        Me.label35.Name = "label35"
        Me.label35.Size = New System.Drawing.Size(450, 20)
        Me.label35.TabIndex = 0
        Me.label35.Text = "サーバーに接続しています。しばらくお待ちください..."
        '
        'progressBar3
        '
        Me.progressBar3.Location = New System.Drawing.Point(20, 44)
        Me.progressBar3.Name = "progressBar3"
        Me.progressBar3.Size = New System.Drawing.Size(450, 20)
        Me.progressBar3.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progressBar3.TabIndex = 1
        '
        'label59
        '
        Me.label59.Location = New System.Drawing.Point(20, 76)
        Me.label59.Name = "label59"
        Me.label59.Size = New System.Drawing.Size(450, 20)
        Me.label59.TabIndex = 2
        Me.label59.Text = "処理が終わるまで、このウィザードを閉じないでください。"
        '
        'tabPage20
        '
        Me.tabPage20.Controls.Add(Me.label37)
        Me.tabPage20.Controls.Add(Me.label38)
        Me.tabPage20.Controls.Add(Me.linkLabel6)
        Me.tabPage20.Location = New System.Drawing.Point(4, 22)
        Me.tabPage20.Name = "tabPage20"
        Me.tabPage20.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage20.Size = New System.Drawing.Size(492, 276)
        Me.tabPage20.TabIndex = 19
        Me.tabPage20.Text = "認証キーの有効期限切れ"
        Me.tabPage20.UseVisualStyleBackColor = True
        '
        'label37
        '
        Me.label37.Location = New System.Drawing.Point(20, 14)
        Me.label37.Name = "label37"
        Me.label37.Size = New System.Drawing.Size(450, 44)
        Me.label37.TabIndex = 0
        Me.label37.Text = "入力された認証キーは、有効期限が切れています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "もう一度認証キーを取得して、[戻る]を押して入力しなおしてください。"
        '
        'label38
        '
        Me.label38.Location = New System.Drawing.Point(20, 70)
        Me.label38.Name = "label38"
        Me.label38.Size = New System.Drawing.Size(450, 30)
        Me.label38.TabIndex = 1
        Me.label38.Text = "このPCの日付と時刻が正しくない場合は、正しく設定してからやり直してください。"
        '
        'linkLabel6
        '
        Me.linkLabel6.Location = New System.Drawing.Point(20, 106)
        Me.linkLabel6.Name = "linkLabel6"
        Me.linkLabel6.Size = New System.Drawing.Size(450, 14)
        Me.linkLabel6.TabIndex = 2
        Me.linkLabel6.Text = "日付と時刻を設定する"
        AddHandler Me.linkLabel6.LinkClicked, AddressOf Me.LinkLabel6LinkClicked
        '
        'tabPage21
        '
        Me.tabPage21.Controls.Add(Me.label39)
        Me.tabPage21.Controls.Add(Me.label40)
        Me.tabPage21.Controls.Add(Me.checkBox1)
        Me.tabPage21.Controls.Add(Me.linkLabel3)
        Me.tabPage21.Controls.Add(Me.label60)
        Me.tabPage21.Controls.Add(Me.unAuthSoftName)
        Me.tabPage21.Location = New System.Drawing.Point(4, 22)
        Me.tabPage21.Name = "tabPage21"
        Me.tabPage21.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage21.Size = New System.Drawing.Size(492, 276)
        Me.tabPage21.TabIndex = 20
        Me.tabPage21.Text = "ライセンス認証の解除"
        Me.tabPage21.UseVisualStyleBackColor = True
        '
        'label39
        '
        Me.label39.Location = New System.Drawing.Point(20, 10)
        Me.label39.Name = "label39"
        Me.label39.Size = New System.Drawing.Size(450, 44)
        Me.label39.TabIndex = 0
        Me.label39.Text = "このPCのライセンス認証を解除します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "解除すると、もう一度ライセンス認証を行うまで、このPCではこのソフトを使用できません。"
        '
        'label40
        '
        Me.label40.Location = New System.Drawing.Point(20, 60)
        Me.label40.Name = "label40"
        Me.label40.Size = New System.Drawing.Size(450, 16)
        Me.label40.TabIndex = 1
        Me.label40.Text = "[解除]を押すと、サーバーに接続して認証を解除します。"
        '
        'checkBox1
        '
        Me.checkBox1.Location = New System.Drawing.Point(20, 88)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(300, 18)
        Me.checkBox1.TabIndex = 2
        Me.checkBox1.Text = "解除した後で、このPCからIDを削除する(&D)"
        Me.checkBox1.UseVisualStyleBackColor = True
        '
        'linkLabel3
        '
        Me.linkLabel3.Location = New System.Drawing.Point(330, 90)
        Me.linkLabel3.Name = "linkLabel3"
        Me.linkLabel3.Size = New System.Drawing.Size(120, 14)
        Me.linkLabel3.TabIndex = 3
        Me.linkLabel3.Text = "IDの削除について"
        AddHandler Me.linkLabel3.LinkClicked, AddressOf Me.LinkLabel3LinkClicked
        '
        'label60
        '
        Me.label60.Location = New System.Drawing.Point(20, 122)
        Me.label60.Name = "label60"
        Me.label60.Size = New System.Drawing.Size(450, 14)
        Me.label60.TabIndex = 4
        Me.label60.Text = "同時に認証が解除されるソフト:"
        '
        'unAuthSoftName
        '
        Me.unAuthSoftName.Location = New System.Drawing.Point(20, 140)
        Me.unAuthSoftName.Multiline = True
        Me.unAuthSoftName.Name = "unAuthSoftName"
        Me.unAuthSoftName.ReadOnly = True
        Me.unAuthSoftName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.unAuthSoftName.Size = New System.Drawing.Size(450, 60)
        Me.unAuthSoftName.TabIndex = 5
        '
        'tabPage22
        '
        Me.tabPage22.Controls.Add(Me.label42)
        Me.tabPage22.Location = New System.Drawing.Point(4, 22)
        Me.tabPage22.Name = "tabPage22"
        Me.tabPage22.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage22.Size = New System.Drawing.Size(492, 276)
        Me.tabPage22.TabIndex = 21
        Me.tabPage22.Text = "手動での認証解除"
        Me.tabPage22.UseVisualStyleBackColor = True
        '
        'label42
        '
        Me.label42.Location = New System.Drawing.Point(20, 14)
        Me.label42.Name = "label42"
        Me.label42.Size = New System.Drawing.Size(450, 60)
        Me.label42.TabIndex = 0
        Me.label42.Text = "このPCのライセンス認証は、手動で解除する必要があります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[手動解除]を押してください。"
        '
        'tabPage23
        '
        Me.tabPage23.Controls.Add(Me.label41)
        Me.tabPage23.Controls.Add(Me.unAuthedSoftName)
        Me.tabPage23.Location = New System.Drawing.Point(4, 22)
        Me.tabPage23.Name = "tabPage23"
        Me.tabPage23.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage23.Size = New System.Drawing.Size(492, 276)
        Me.tabPage23.TabIndex = 22
        Me.tabPage23.Text = "ライセンス認証の解除の完了"
        Me.tabPage23.UseVisualStyleBackColor = True
        '
        'label41
        '
        Me.label41.Location = New System.Drawing.Point(20, 14)
        Me.label41.Name = "label41"
        Me.label41.Size = New System.Drawing.Size(450, 44)
        Me.label41.TabIndex = 0
        Me.label41.Text = "ライセンス認証を解除しました。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[閉じる]を押して、ウィザードを終了してください。"
        '
        'unAuthedSoftName
        '
        Me.unAuthedSoftName.Location = New System.Drawing.Point(20, 66)
        Me.unAuthedSoftName.Multiline = True
        Me.unAuthedSoftName.Name = "unAuthedSoftName"
        Me.unAuthedSoftName.ReadOnly = True
        Me.unAuthedSoftName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.unAuthedSoftName.Size = New System.Drawing.Size(450, 60)
        Me.unAuthedSoftName.TabIndex = 1
        '
        'tabPage24
        '
        Me.tabPage24.Controls.Add(Me.label43)
        Me.tabPage24.Controls.Add(Me.progressBar4)
        Me.tabPage24.Controls.Add(Me.label44)
        Me.tabPage24.Location = New System.Drawing.Point(4, 22)
        Me.tabPage24.Name = "tabPage24"
        Me.tabPage24.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage24.Size = New System.Drawing.Size(492, 276)
        Me.tabPage24.TabIndex = 23
        Me.tabPage24.Text = "ライセンス認証を解除中"
        Me.tabPage24.UseVisualStyleBackColor = True
        '
        'label43
        '
        Me.label43.Location = New System.Drawing.Point(20, 14)
        Me.label43.Name = "label43"
        Me.label43.Size = New System.Drawing.Size(450, 20)
        Me.label43.TabIndex = 0
        Me.label43.Text = "ライセンス認証を解除しています。しばらくお待ちください..."
        '
        'progressBar4
        '
        Me.progressBar4.Location = New System.Drawing.Point(20, 44)
        Me.progressBar4.Name = "progressBar4"
        Me.progressBar4.Size = New System.Drawing.Size(450, 20)
        Me.progressBar4.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progressBar4.TabIndex = 1
        '
        'label44
        '
        Me.label44.Location = New System.Drawing.Point(20, 76)
        Me.label44.Name = "label44"
        Me.label44.Size = New System.Drawing.Size(450, 20)
        Me.label44.TabIndex = 2
        Me.label44.Text = "処理が終わるまで、このウィザードを閉じないでください。"
        '
        'tabPage25
        '
        Me.tabPage25.Controls.Add(Me.label47)
        Me.tabPage25.Controls.Add(Me.label48)
        Me.tabPage25.Controls.Add(Me._unAuthAccountBox)
        Me.tabPage25.Controls.Add(Me.label49)
        Me.tabPage25.Controls.Add(Me._unAuthSerialBox)
        Me.tabPage25.Controls.Add(Me.label50)
        Me.tabPage25.Controls.Add(Me.textBox1)
        Me.tabPage25.Controls.Add(Me.linkLabel7)
        Me.tabPage25.Controls.Add(Me.label45)
        Me.tabPage25.Controls.Add(Me.UnAuthedSoft_m)
        Me.tabPage25.Controls.Add(Me.label51)
        Me.tabPage25.Location = New System.Drawing.Point(4, 22)
        Me.tabPage25.Name = "tabPage25"
        Me.tabPage25.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage25.Size = New System.Drawing.Size(492, 276)
        Me.tabPage25.TabIndex = 24
        Me.tabPage25.Text = "手動での認証解除の完了"
        Me.tabPage25.UseVisualStyleBackColor = True
        '
        'label47
        '
        Me.label47.Location = New System.Drawing.Point(20, 6)
        Me.label47.Name = "label47"
        Me.label47.Size = New System.Drawing.Size(450, 30)
        Me.label47.TabIndex = 0
        Me.label47.Text = "このPCのライセンス認証を解除しました。ほかのPCで認証するには、次の情報を製造者にご連絡いただくか、専用Webサイトでご入力ください。"
        '
        'label48
        '
        Me.label48.Location = New System.Drawing.Point(20, 46)
        Me.label48.Name = "label48"
        Me.label48.Size = New System.Drawing.Size(110, 14)
        Me.label48.TabIndex = 1
        Me.label48.Text = "認証解除コード:"
        '
        '_unAuthAccountBox
        '
        Me._unAuthAccountBox.Location = New System.Drawing.Point(136, 42)
        Me._unAuthAccountBox.Name = "_unAuthAccountBox"
        Me._unAuthAccountBox.ReadOnly = True
        Me._unAuthAccountBox.Size = New System.Drawing.Size(310, 19)
        Me._unAuthAccountBox.TabIndex = 2
        '
        'label49
        '
        Me.label49.Location = New System.Drawing.Point(20, 72)
        Me.label49.Name = "label49"
        Me.label49.Size = New System.Drawing.Size(110, 14)
        Me.label49.TabIndex = 3
        Me.label49.Text = "SID:"
        '
        '_unAuthSerialBox
        '
        Me._unAuthSerialBox.Location = New System.Drawing.Point(136, 68)
        Me._unAuthSerialBox.Name = "_unAuthSerialBox"
        Me._unAuthSerialBox.ReadOnly = True
        Me._unAuthSerialBox.Size = New System.Drawing.Size(310, 19)
        Me._unAuthSerialBox.TabIndex = 4
        '
        'label50
        '
        Me.label50.Location = New System.Drawing.Point(20, 98)
        Me.label50.Name = "label50"
        Me.label50.Size = New System.Drawing.Size(110, 14)
        Me.label50.TabIndex = 5
        Me.label50.Text = "ID:"
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(136, 94)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.Size = New System.Drawing.Size(310, 19)
        Me.textBox1.TabIndex = 6
        '
        'linkLabel7
        '
        Me.linkLabel7.Location = New System.Drawing.Point(136, 120)
        Me.linkLabel7.Name = "linkLabel7"
        Me.linkLabel7.Size = New System.Drawing.Size(310, 14)
        Me.linkLabel7.TabIndex = 7
        Me.linkLabel7.Text = "これらの情報をクリップボードにコピーする"
        AddHandler Me.linkLabel7.LinkClicked, AddressOf Me.LinkLabel7LinkClicked
        '
        'label45
        '
        Me.label45.Location = New System.Drawing.Point(20, 142)
        Me.label45.Name = "label45"
        Me.label45.Size = New System.Drawing.Size(110, 14)
        Me.label45.TabIndex = 8
        Me.label45.Text = "同時に解除されたソフト:"
        '
        'UnAuthedSoft_m
        '
        Me.UnAuthedSoft_m.Location = New System.Drawing.Point(136, 140)
        Me.UnAuthedSoft_m.Multiline = True
        Me.UnAuthedSoft_m.Name = "UnAuthedSoft_m"
        Me.UnAuthedSoft_m.ReadOnly = True
        Me.UnAuthedSoft_m.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.UnAuthedSoft_m.Size = New System.Drawing.Size(310, 40)
        Me.UnAuthedSoft_m.TabIndex = 9
        '
        'label51
        '
        Me.label51.ForeColor = System.Drawing.Color.Red
        Me.label51.Location = New System.Drawing.Point(20, 188)
        Me.label51.Name = "label51"
        Me.label51.Size = New System.Drawing.Size(450, 30)
        Me.label51.TabIndex = 10
        Me.label51.Text = "この情報は、ウィザードを閉じると二度と表示されません。必ず控えてから閉じてください。"
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(-100, -100)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(10, 10)
        Me.button1.TabIndex = 1
        Me.button1.TabStop = False
        Me.button1.UseVisualStyleBackColor = True
        '
        '_secondLabel
        '
        Me._secondLabel.BackColor = System.Drawing.SystemColors.Window
        Me._secondLabel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._secondLabel.Location = New System.Drawing.Point(-1, -1)
        Me._secondLabel.Name = "_secondLabel"
        Me._secondLabel.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        Me._secondLabel.Size = New System.Drawing.Size(502, 56)
        Me._secondLabel.TabIndex = 2
        Me._secondLabel.Text = "ようこそ"
        Me._secondLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_conditionLabel
        '
        Me._conditionLabel.Location = New System.Drawing.Point(10, 342)
        Me._conditionLabel.Name = "_conditionLabel"
        Me._conditionLabel.Size = New System.Drawing.Size(220, 14)
        Me._conditionLabel.TabIndex = 3
        Me._conditionLabel.Text = "登録していません。"
        '
        '_changeIdLink
        '
        Me._changeIdLink.Location = New System.Drawing.Point(10, 362)
        Me._changeIdLink.Name = "_changeIdLink"
        Me._changeIdLink.Size = New System.Drawing.Size(84, 14)
        Me._changeIdLink.TabIndex = 4
        Me._changeIdLink.Text = "IDを変更する"
        AddHandler Me._changeIdLink.LinkClicked, AddressOf Me.ChangeIdLinkLinkClicked
        '
        'swid
        '
        Me.swid.Location = New System.Drawing.Point(100, 362)
        Me.swid.Name = "swid"
        Me.swid.Size = New System.Drawing.Size(130, 14)
        Me.swid.TabIndex = 5
        Me.swid.Text = "スイートIDに切り替える"
        AddHandler Me.swid.LinkClicked, AddressOf Me.SwidLinkClicked
        '
        'back
        '
        Me.back.Location = New System.Drawing.Point(236, 352)
        Me.back.Name = "back"
        Me.back.Size = New System.Drawing.Size(82, 26)
        Me.back.TabIndex = 6
        Me.back.Text = "<戻る(&B)"
        Me.back.UseVisualStyleBackColor = True
        AddHandler Me.back.Click, AddressOf Me.BackClick
        '
        'nextb
        '
        Me.nextb.Location = New System.Drawing.Point(320, 352)
        Me.nextb.Name = "nextb"
        Me.nextb.Size = New System.Drawing.Size(82, 26)
        Me.nextb.TabIndex = 7
        Me.nextb.Text = "次へ(&N)>"
        Me.nextb.UseVisualStyleBackColor = True
        AddHandler Me.nextb.Click, AddressOf Me.NextbClick
        '
        'cancel
        '
        Me.cancel.Location = New System.Drawing.Point(410, 352)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(82, 26)
        Me.cancel.TabIndex = 8
        Me.cancel.Text = "キャンセル"
        Me.cancel.UseVisualStyleBackColor = True
        AddHandler Me.cancel.Click, AddressOf Me.CancelClick
        '
        '_autoAdvanceTimer
        '
        Me._autoAdvanceTimer.Interval = 100
        AddHandler Me._autoAdvanceTimer.Tick, AddressOf Me.T5Tick
        '
        '_focusTimer
        '
        Me._focusTimer.Interval = 10
        AddHandler Me._focusTimer.Tick, AddressOf Me.T3Tick
        '
        '_internetTimeoutTimer
        '
        Me._internetTimeoutTimer.Interval = 60000
        AddHandler Me._internetTimeoutTimer.Tick, AddressOf Me.InternetTimeoutTimerTick
        '
        '_pollTimer1
        '
        Me._pollTimer1.Interval = 1000
        '
        '_pollTimer2
        '
        Me._pollTimer2.Interval = 100
        AddHandler Me._pollTimer2.Tick, AddressOf Me.PollTimer2Tick
        '
        'bW_tsReLoad
        '
        AddHandler Me.bW_tsReLoad.DoWork, AddressOf Me.BW_tsReLoadDoWork
        '
        'regwid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 390)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me._secondLabel)
        Me.Controls.Add(Me._conditionLabel)
        Me.Controls.Add(Me._changeIdLink)
        Me.Controls.Add(Me.swid)
        Me.Controls.Add(Me.back)
        Me.Controls.Add(Me.nextb)
        Me.Controls.Add(Me.cancel)
        Me.Controls.Add(Me._pagesTab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "regwid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ライセンス認証ウィザード"
        AddHandler Me.Load, AddressOf Me.RegwidLoad
        AddHandler Me.Shown, AddressOf Me.RegwidShown
        AddHandler Me.FormClosing, AddressOf Me.RegwidFormClosing
        AddHandler Me.KeyDown, AddressOf Me.RegwidKeyDown
        AddHandler Me.KeyPress, AddressOf Me.RegwidKeyPress
        AddHandler Me.PreviewKeyDown, AddressOf Me.RegwidPreviewKeyDown
        Me._pagesTab.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage2.ResumeLayout(False)
        Me.tabPage2.PerformLayout()
        Me.tabPage3.ResumeLayout(False)
        Me.tabPage4.ResumeLayout(False)
        Me.tabPage4.PerformLayout()
        Me.tabPage5.ResumeLayout(False)
        Me.tabPage5.PerformLayout()
        Me.tabPage6.ResumeLayout(False)
        Me.tabPage6.PerformLayout()
        Me.tabPage7.ResumeLayout(False)
        Me.tabPage7.PerformLayout()
        Me.tabPage8.ResumeLayout(False)
        Me.tabPage8.PerformLayout()
        Me.tabPage9.ResumeLayout(False)
        Me.tabPage10.ResumeLayout(False)
        Me.tabPage11.ResumeLayout(False)
        Me.tabPage11.PerformLayout()
        Me.tabPage12.ResumeLayout(False)
        Me.tabPage12.PerformLayout()
        Me.tabPage13.ResumeLayout(False)
        Me.tabPage14.ResumeLayout(False)
        Me.tabPage14.PerformLayout()
        Me.tabPage15.ResumeLayout(False)
        Me.tabPage15.PerformLayout()
        Me.tabPage16.ResumeLayout(False)
        Me.tabPage17.ResumeLayout(False)
        Me.tabPage18.ResumeLayout(False)
        Me.tabPage19.ResumeLayout(False)
        Me.tabPage20.ResumeLayout(False)
        Me.tabPage20.PerformLayout()
        Me.tabPage21.ResumeLayout(False)
        Me.tabPage21.PerformLayout()
        Me.tabPage22.ResumeLayout(False)
        Me.tabPage23.ResumeLayout(False)
        Me.tabPage23.PerformLayout()
        Me.tabPage24.ResumeLayout(False)
        Me.tabPage25.ResumeLayout(False)
        Me.tabPage25.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
