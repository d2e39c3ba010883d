' Holds the registration form's licence state for a primary product and an optional secondary one,
' exposes it through properties, and checks an entered ID against that state. setup stores both
' product configurations and builds their registry paths, then selects the lists, starts the
' bW_tsReLoad worker and calls LicCheck. The sndid setter copies either the Primary* or Secondary*
' values into the working fields that idchk and the code properties read. idchk parses an ID in
' either the newer or older scheme, applies evaluation-key, code, edition and secondary-rank
' checks, and records the expiry, channel and volume flag it finds. Several getters, such as
' Exped, also change reged and checkd as they read.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Win32
Imports System.Management

Partial Public Class regwid
	Inherits Form
#Region "変数"
	
	Public ReadOnly list As String = "1234567890QWERTYUPASDFGHJKLXCVBNM"
	''' <summary>
	''' The three caption strings are filled in New from the back, next and cancel buttons, so they
	''' hold the captions as set by InitializeComponent.
	''' </summary>
	Dim backbn As String, nextbn As String, cancelbn As String, tosaki As Integer = 1
	Dim devsave As Boolean = False
	Dim _hardwareInfo As New TextViewerForm
	Dim ids As New ids
	Dim _isReleasing As Boolean = False
	Dim Backed As Integer = 0
	Dim _focusPending As Boolean = False
	Dim nextbc As Boolean = False
	Dim backbc As Boolean = False
	Dim m_AllowSndIDLank() As Integer = {}
	Dim CanMailChange As Boolean = True
	Dim SndRegistered As Boolean = False
	Public ReadOnly Property SndReNC() As Boolean
		Get
			Return SndRegistered
		End Get
	End Property
	''' <summary>
	''' When this array has any element, idchk accepts a secondary-mode ID only if its edition
	''' equals one of the values. When it is empty, idchk falls back to the sndokran minimum.
	''' </summary>
	Public Property AllowSndIDLank() As Integer()
		Get
			Return m_AllowSndIDLank
		End Get
		Set(ByVal Value As Integer())
			m_AllowSndIDLank = Value
		End Set
	End Property
	Public Property Seigentenx() As Integer
		Get
			Return m_seigentenx
		End Get
		Set(ByVal Value As Integer)
			m_seigentenx = Value
		End Set
	End Property
	''' <summary>
	''' These defaults are restored by setup whenever GList or BList is Nothing. Assigning an array
	''' to GenTenList or BkList shares the same array object rather than copying it.
	''' </summary>
	Dim syokibklist() As Integer = {0}
	Dim gentenlists() As Integer = {2, 2, 1, 3, 0, 1, 0, 0}
	Dim GenTenList As Integer() = gentenlists
	Dim BkList As Integer() = syokibklist
	''' <summary>
	''' Re-encrypts proid under the new key. proid is decrypted with the old _keyId before the key
	''' is replaced, so that order must be kept. If decryption throws CryptographicException, prl
	''' stays empty and proid is left as it was.
	''' </summary>
	Private Property kid_test() As String
		Get
			Return _keyId
		End Get
		Set(ByVal Value As String)
			Dim prl As String = ""
			If proid <> "" Then
				Try
					prl = Encryption.DecryptString(proid, _keyId, False)
				Catch ex As System.Security.Cryptography.CryptographicException
				End Try
			End If
			_keyId = Value
			If prl <> "" Then proid = Encryption.EncryptString(prl, _keyId, False)
		End Set
	End Property
	Dim m_ActFailed As Boolean = False
	Public ReadOnly Property ActFailed() As Boolean
		Get
			Return m_ActFailed
		End Get
	End Property
	Public ReadOnly Property Rank() As Integer
		Get
			Return editon
		End Get
	End Property
	Public ReadOnly Property regok() As Boolean
		Get
			Return reged
		End Get
	End Property
	''' <summary>
	''' True when checkd is set, or when a volume key is in use and VAHaveNotAct is set, or when
	''' NoActAllID is set and activation has not failed. Example: checkd False, m_UseVAKey True,
	''' m_VAHaveNotAct True gives True.
	''' </summary>
	Public ReadOnly Property nined() As Boolean
		Get
			Return checkd Or (m_VAHaveNotAct And m_UseVAKey) Or (m_NoActAllID And Not m_ActFailed)
		End Get
	End Property
	''' <summary>
	''' Unlike nined, ignores the volume-key and no-activation allowances and reports checkd alone.
	''' </summary>
	Friend ReadOnly Property nined_internal() As Boolean
		Get
			Return checkd
		End Get
	End Property
	Dim _halfFlag As Boolean = False
	Dim _closeWithoutSave As Boolean = False
	Dim reged As Boolean = False
	''' <summary>
	''' Computed by a field initializer, so it is evaluated when the instance is created, before the
	''' constructor body runs InitializeComponent.
	''' </summary>
	Dim _volumeSerial As String = VolumeSerialNumber()
	Public _newIdFormat As Boolean = False
	Public expc As Integer = 3
	Public url As String = "https://devserver.example/webtest/sy/"
	Public nochangeid As Boolean = False
	Public Property VAHaveNotAct() As Boolean
		Get
			Return m_VAHaveNotAct
		End Get
		Set(ByVal value As Boolean)
			m_VAHaveNotAct = value
		End Set
	End Property
	Dim m_EvalHaveNotAct As Boolean = True
	Public Property EvalHaveNotAct() As Boolean
		Get
			Return m_EvalHaveNotAct
		End Get
		Set(ByVal value As Boolean)
			m_EvalHaveNotAct = value
		End Set
	End Property
	Dim m_NoActAllID As Boolean = False
	Public Property NoActAllID() As Boolean
		Get
			Return m_NoActAllID
		End Get
		Set(ByVal value As Boolean)
			m_NoActAllID = value
		End Set
	End Property
#Region "プロパティ"
	''' <summary>
	''' Code3 takes priority over code2, and code2 over proc. Example: with m_useCode3 True and
	''' lcode empty, the result is "" even if m_useCode2 and reged are both True.
	''' </summary>
	Public ReadOnly Property codex() As String
		Get
			If m_useCode3 Then
				If _keyId <> "" And lcode <> "" Then '完全にバインドされているのか見るため
					Return gencode3("")
				End If
				Return ""
			End If
			If m_useCode2 Then
				If reged Then
					Return gencode2("")
				End If
				Return ""
			End If
			Return proc
		End Get
	End Property
	Public ReadOnly Property lcodex() As String
		Get
			Return lcode
		End Get
	End Property
	Public ReadOnly Property Ncode() As String
		Get
			Return coden
		End Get
	End Property
	Public ReadOnly Property KeyId() As String
		Get
			Return _keyId
		End Get
	End Property
	''' <summary>
	''' The setter is Friend and calls sndChange on every assignment, even when the value does not
	''' change.
	''' </summary>
	Public Property sndid() As Boolean '値などの書き換えを行う
		Get
			Return _isSnd
		End Get
		Friend Set(ByVal value As Boolean)
			_isSnd = value
			sndChange()
		End Set
	End Property
	''' <summary>
	''' Swaps the whole working configuration in one step so fields from the two products are never
	''' mixed. A locked instance is unlocked for the swap and locked again afterwards with
	''' TryLock(True, False), so it ends up locked in either mode.
	''' </summary>
	Private Sub sndChange()
		Dim locked As Boolean = m_locked
		If locked Then
			unlock()
		End If
		If _isSnd Then
			ExtraId = SecondaryXId
			SenKeys = SecondarySenKeys
			_codes = SecondaryCodeKeys
			_systemId = SecondarySerialId
			prox = SecondaryProductKey
			corx = SecondaryCorpCode
			licn = SecondaryLicense
			regpath = regpath2
			_randomKey = _randomKey2
			VAKey = m_VAKey2
			EValKey = m_EValKey2
			m_EditonName = m_EditonName2
			dsoftname = m_dsoftname2
			dmaker = m_dmaker2
			allowbuy = m_allowbuy2
			evaldata = m_evaldata2
		Else
			ExtraId = PrimaryXId
			SenKeys = PrimarySenKeys
			_codes = PrimaryCodeKeys
			_systemId = PrimarySerialId
			prox = PrimaryProductKey
			corx = PrimaryCorpCode
			licn = PrimaryLicense
			regpath = regpath1
			_randomKey = _randomKey1
			VAKey = m_VAKey1
			EValKey = m_EValKey1
			m_EditonName = m_EditonName1
			dsoftname = m_dsoftname1
			dmaker = m_dmaker1
			allowbuy = m_allowbuy1
			evaldata = m_evaldata1
		End If
		If locked Then
			TryLock(True, False)
		End If
	End Sub
	Public Property nwindotext() As String
		Get
			Return infom.Text
		End Get
		Set(ByVal value As String)
			infom.Text = value
		End Set
	End Property
	Dim DelUnAu_local As Boolean = False
	''' <summary>
	''' The radio button and its label are shown or hidden together with the stored flag.
	''' </summary>
	Public Property DelUnAu() As Boolean
		Get
			Return DelUnAu_local
		End Get
		Set(ByVal value As Boolean)
			_manualRemoveRadio.Visible = value
			label46.Visible = value
			DelUnAu_local = value
		End Set
	End Property
	''' <summary>
	''' Always the primary path, whereas regpathNow follows the current mode through regpath.
	''' </summary>
	Public ReadOnly Property regpathx() As String
		Get
			Return regpath1
		End Get
	End Property
	Public ReadOnly Property regpathNow() As String
		Get
			Return regpath
		End Get
	End Property
#End Region
	Dim _softwareKey As String = "Software", mdol As String = "Microsoft", _mdolCode As String = "Microsoft Corporation", winencv As String = "Windows\CurrentVersion",
		pens As String = "policies\Explorer"
	Dim RequiresUac As Boolean = True
	Protected Overridable Sub OnStartingJChege(ByVal Sta As Integer)
		RaiseEvent StartingJChege(Sta)
	End Sub
	''' <summary>
	''' New assigns ResourceStrings.stopr to this field after InitializeComponent, so constructed
	''' instances use that array. The empty entries keep the later messages at fixed index
	''' positions.
	''' </summary>
	Dim _bkMessages() As String = {"指定されたIDは何らかの事情により無効化されています。", "指定されたIDは流出したことが判明したため、無効化されています。",
		"指定されたIDは契約違反が発覚したものにライセンスされていたため、無効化されています。",
		"このIDはデバック用のIDです。", "指定されたIDは使用期限を過ぎているため無効化されています。", "指定されたIDはこのバージョンのソフトウェアでご利用いただけません。",
		"指定されたIDはすでに契約が解除されたIDのため無効化されています。",
		"", "", "", "", "", "", "", "", "", "", "", "",
		"", "", "", "", "", "", "", "", "", "", "", "",
		"正しいブラックリストファイルがないため、検証を実行できません。", "指定されたIDは流出したなどの理由で無効化されています。"}
	Public Property VAKey1() As String()
		Get
			Return m_VAKey1
		End Get
		Set(ByVal value As String())
			m_VAKey1 = value
		End Set
	End Property
	Public Property EValKey1() As String()
		Get
			Return m_EValKey1
		End Get
		Set(ByVal value As String())
			m_EValKey1 = value
		End Set
	End Property
	Public Property VAKey2() As String()
		Get
			Return m_VAKey2
		End Get
		Set(ByVal value As String())
			m_VAKey2 = value
		End Set
	End Property
	Public Property EValKey2() As String()
		Get
			Return m_EValKey2
		End Get
		Set(ByVal value As String())
			m_EValKey2 = value
		End Set
	End Property
	Public ReadOnly Property UseVAKey() As Boolean
		Get
			Return m_UseVAKey
		End Get
	End Property
	Public ReadOnly Property UseEvalKey() As Boolean
		Get
			Return m_UseEvalKey
		End Get
	End Property
	Public ReadOnly Property EditonName() As String()
		Get
			Return m_EditonName
		End Get
	End Property
	Public Property EditonName1() As String()
		Get
			Return m_EditonName1
		End Get
		Set(ByVal value As String())
			m_EditonName1 = value
		End Set
	End Property
	Public Property EditonName2() As String()
		Get
			Return m_EditonName2
		End Get
		Set(ByVal value As String())
			m_EditonName2 = value
		End Set
	End Property
	Public Property EditonName2_s() As String()
		Get
			Return m_EditonName2_s
		End Get
		Set(ByVal value As String())
			m_EditonName2_s = value
		End Set
	End Property
	Public Property SwLank_pLank() As Integer()
		Get
			Return m_SwLank_pLank
		End Get
		Set(ByVal value As Integer())
			m_SwLank_pLank = value
		End Set
	End Property
	''' <summary>
	''' In secondary mode, maps editon through m_SwLank_pLank when the index is in range. Example:
	''' editon 2 with {0,0,5} gives 5, but with a two-element array gives 2. In primary mode editon
	''' is returned unchanged.
	''' </summary>
	Public ReadOnly Property lank_sp() As Integer
		Get
			If sndid Then
				If m_SwLank_pLank IsNot Nothing Then
					If m_SwLank_pLank.Length > editon Then
						Return m_SwLank_pLank(editon)
					End If
				End If
				Return editon
			Else
				Return editon
			End If
		End Get
	End Property
	Friend _pdi As String = "", dsoftname As String = "", dmaker As String = ""
	Public Property Dsoftname1() As String
		Get
			Return m_dsoftname1
		End Get
		Set(ByVal value As String)
			m_dsoftname1 = value
		End Set
	End Property
	Public Property Dmaker1() As String
		Get
			Return m_dmaker1
		End Get
		Set(ByVal value As String)
			m_dmaker1 = value
		End Set
	End Property
	Public Property Dsoftname2() As String
		Get
			Return m_dsoftname2
		End Get
		Set(ByVal value As String)
			m_dsoftname2 = value
		End Set
	End Property
	Public Property Dmaker2() As String
		Get
			Return m_dmaker2
		End Get
		Set(ByVal value As String)
			m_dmaker2 = value
		End Set
	End Property
	Public Property Allowbuy1() As Boolean()
		Get
			Return m_allowbuy1
		End Get
		Set(ByVal value() As Boolean)
			m_allowbuy1 = value
		End Set
	End Property
	Public Property Newd() As Boolean
		Get
			Return m_newd
		End Get
		Set(ByVal value As Boolean)
			m_newd = value
		End Set
	End Property
	Public Property Allowbuy2() As Boolean()
		Get
			Return m_allowbuy2
		End Get
		Set(ByVal value() As Boolean)
			m_allowbuy2 = value
		End Set
	End Property
	Public ReadOnly Property Idexp() As Date
		Get
			Return m_idexp
		End Get
	End Property
	''' <summary>
	''' Also rebuilds m_EValKey1 so that each shown entry with evallank &gt; 0 sits at index
	''' evallank-1, growing the array as needed. Example: ranks 3 and 1 give length 3 with slot 1
	''' left Nothing. For a duplicate rank, the later entry wins. A value of Nothing makes For Each
	''' throw.
	''' </summary>
	Public Property Evaldata1() As EvalLic()
		Get
			Return m_evaldata1
		End Get
		Set(ByVal value() As EvalLic)
			m_evaldata1 = value
			Dim evaskey As String() = {}
			For Each kd As EvalLic In m_evaldata1
				If kd.evallank > 0 And kd.evalshow Then
					If evaskey.Length < kd.evallank Then
						ReDim Preserve evaskey(kd.evallank - 1)
					End If
					evaskey(kd.evallank - 1) = kd.id
				End If
			Next
			m_EValKey1 = evaskey
		End Set
	End Property
	''' <summary>
	''' Same rebuild as Evaldata1, but the result goes to m_EValKey2.
	''' </summary>
	Public Property Evaldata2() As EvalLic()
		Get
			Return m_evaldata2
		End Get
		Set(ByVal value() As EvalLic)
			m_evaldata2 = value
			Dim evaskey As String() = {}
			For Each kd As EvalLic In m_evaldata2
				If kd.evallank > 0 And kd.evalshow Then
					If evaskey.Length < kd.evallank Then
						ReDim Preserve evaskey(kd.evallank - 1)
					End If
					evaskey(kd.evallank - 1) = kd.id
				End If
			Next
			m_EValKey2 = evaskey
		End Set
	End Property
	Dim m_UseingEvalDate As Integer = 0
	Friend lankevaluse As Integer = 0
	Public ReadOnly Property UseingEvalDate() As Integer
		Get
			Return m_UseingEvalDate
		End Get
	End Property
	''' <summary>
	''' 0 means no evaluation date and 999999 means unlimited; both give Integer.MaxValue. Any other
	''' value is passed to nisus with the "EValDay" name.
	''' </summary>
	Public ReadOnly Property EvalZan() As Integer
		Get
			If UseingEvalDate = 0 Or m_UseingEvalDate = 999999 Then
				Return Integer.MaxValue
			End If
			Dim zan As Integer = nisus("EValDay", m_UseingEvalDate, False)
			Return zan
		End Get
	End Property
	''' <summary>
	''' Reading this property has side effects: an expiry before checktoday clears reged and checkd.
	''' Date.MinValue then forces m_exped back to False. A failed EvalDateSeter for an evaluation
	''' key is checked last, so it sets m_exped True regardless of the date checks.
	''' </summary>
	Public ReadOnly Property Exped() As Boolean
		Get
			If m_idexp.CompareTo(checktoday(False)) < 0 Then
				m_exped = True
				reged = False
				checkd = False
			End If
			If m_idexp = Date.MinValue Then
				m_exped = False
			End If
			If m_UseEvalKey And Not EvalDateSeter() Then
				m_exped = True
				reged = False
				checkd = False
			End If
			Return m_exped
		End Get
	End Property
	''' <summary>
	''' A finite evaluation key reports EvalZan. Any other case reports the difference between the
	''' LicenseChecker.yymmdd values of Idexp and today.
	''' </summary>
	Public ReadOnly Property ExpZan() As Integer
		Get
			If m_UseEvalKey And Not (m_UseingEvalDate = 999999) Then '999999は無期限
				Return EvalZan
			End If
			Return LicenseChecker.yymmdd(Idexp) - LicenseChecker.yymmdd(checktoday(False))
		End Get
	End Property
    Dim m_locked As Boolean = False
    Public ReadOnly Property Licona() As Boolean
        Get
            Return m_licona
        End Get
    End Property
    Public Property Idels() As Boolean
        Get
            Return m_idels
        End Get
        Set(ByVal value As Boolean)
            m_idels = value
        End Set
    End Property
    Dim m_SetupMsgFlg As Boolean = False
	Dim m_Noregediton As Boolean = False
	Public Property SetupMsgFlg() As Boolean
		Get
			Return m_SetupMsgFlg
		End Get
		Set(ByVal value As Boolean)
			m_SetupMsgFlg = value
		End Set
	End Property
	Public Property Noregediton() As Boolean
		Get
			Return m_Noregediton
		End Get
		Set(ByVal value As Boolean)
			m_Noregediton = value
		End Set
	End Property
	Dim NewNCode As Boolean = True
	Dim UseNCode4 As Boolean = True
	Dim UseWow6432 As Boolean = False
	''' <summary>
	''' No backing field: the value is the visibility of checkBox1, and setting it also shows or
	''' hides linkLabel3.
	''' </summary>
	Public Property NoDelID() As Boolean
		Get
			Return checkBox1.Visible
		End Get
		Set(ByVal value As Boolean)
			checkBox1.Visible = value
			linkLabel3.Visible = value
		End Set
	End Property
	Dim m_UseServerIDCheck As Boolean = False
	Public Property UseServerIDCheck() As Boolean
		Get
			Return m_UseServerIDCheck
		End Get
		Set(ByVal value As Boolean)
			m_UseServerIDCheck = value
		End Set
	End Property
	Dim m_ChannelID As Integer = 0
	Public ReadOnly Property ChannelID() As Integer
		Get
			Return m_ChannelID
		End Get
	End Property
	Public Property ChannelStrArrayVL() As String()
		Get
			Return m_channelStrArrayVL
		End Get
		Set(ByVal Value As String())
			m_channelStrArrayVL = Value
		End Set
	End Property
	Public Property ChannelStrArray() As String()
		Get
			Return m_channelStrArray
		End Get
		Set(ByVal Value As String())
			m_channelStrArray = Value
		End Set
	End Property
	''' <summary>
	''' Falls back to the number plus a suffix when the array is missing or too short. Example:
	''' m_ChannelID 2 with a two-element m_channelStrArray gives "2(Genelic)".
	''' </summary>
	Public ReadOnly Property ChannelStr() As String
		Get
			If UseVAKey Then
				If (m_channelStrArrayVL IsNot Nothing) AndAlso m_ChannelID < m_channelStrArrayVL.Length Then
					Return m_channelStrArrayVL(m_ChannelID)
				Else
					Return m_ChannelID.ToString & "(Volume)"
				End If
			Else
				If (m_channelStrArray IsNot Nothing) AndAlso m_ChannelID < m_channelStrArray.Length Then
					Return m_channelStrArray(m_ChannelID)
				Else
					Return m_ChannelID.ToString & "(Genelic)"
				End If
			End If
		End Get
	End Property
    Public Property UseCode2() As Boolean
        Get
            Return m_useCode2
        End Get
        Set(ByVal value As Boolean)
            m_useCode2 = value
        End Set
    End Property
	Public Property UseCode3() As Boolean
		Get
			Return m_useCode3
		End Get
		Set(ByVal value As Boolean)
			m_useCode3 = value
		End Set
	End Property
    Dim editonname_test As String = ""
    Dim inited As Boolean = False
    Dim getedlank As Boolean = False
    Dim m_useSnd32BitReg As Boolean = False
    Dim m_mustUACSetup As Boolean = False
    Dim m_setupDone As Boolean = False
	Public Property UseSnd32BitReg() As Boolean
		Get
			Return m_useSnd32BitReg
		End Get
		Set(ByVal value As Boolean)
			m_useSnd32BitReg = value
		End Set
	End Property
	Public Property MustUACSetup() As Boolean
		Get
			Return m_mustUACSetup
		End Get
		Set(ByVal value As Boolean)
			m_mustUACSetup = value
		End Set
	End Property
	Public ReadOnly Property SetupDone() As Boolean
		Get
			Return m_setupDone
		End Get
	End Property
    Dim m_DoNotAddSoftList As Boolean = False
    Dim m_BackgroundAuthInterval As Integer = 1
    Dim m_FstUse32BitReg As Boolean = False
	Dim m_UseBackgroundActAtNoActAll As Boolean = False
	Public Property DoNotAddSoftList() As Boolean
		Get
			Return m_DoNotAddSoftList
		End Get
		Set(ByVal value As Boolean)
			m_DoNotAddSoftList = value
		End Set
	End Property
	Public Property BackgroundAuthInterval() As Integer
		Get
			Return m_BackgroundAuthInterval
		End Get
		Set(ByVal value As Integer)
			m_BackgroundAuthInterval = value
		End Set
	End Property
	Public Property FstUse32BitReg() As Boolean
		Get
			Return m_FstUse32BitReg
		End Get
		Set(ByVal value As Boolean)
			m_FstUse32BitReg = value
		End Set
	End Property
	Public Property UseBackgroundActAtNoActAll() As Boolean
		Get
			Return m_UseBackgroundActAtNoActAll
		End Get
		Set(ByVal value As Boolean)
			m_UseBackgroundActAtNoActAll = value
		End Set
	End Property
	Dim tb1seltab As Boolean = False
#End Region
    Friend SkipWelcome As Boolean = False
	Dim backmode As Boolean = False
	Dim expstri As String = ""
#Region "初期化・バインド"
	Dim ipused As Boolean = False
	Public Sub Label1Click(ByVal sender As Object, ByVal e As EventArgs)
	End Sub
    Dim lastMailAds As String = ""
    Public Sub setup(ByVal corp As String, ByVal prod As String, ByVal iden() As String, ByVal codn() As String, ByVal mah As Boolean, ByVal sidx As String, ByVal lic As String, ByVal pol As String, Optional ByVal xidx As String = "00000", Optional ByVal noload As Boolean = False, Optional ByVal seigenten As Integer = 6, Optional ByVal corp2 As String = "", Optional ByVal prod2 As String = "", Optional ByVal iden2() As String = Nothing, Optional ByVal codn2() As String = Nothing, Optional ByVal sidx2 As String = "", Optional ByVal xidx2 As String = "00000", Optional ByVal sndokrank As Integer = 0, Optional ByVal lic2x As String = "", Optional ByVal ideas As Boolean = True, Optional ByVal usernd As Boolean = True, Optional ByVal noMsgBox As Boolean = False, Optional ByVal GList As Integer() = Nothing, Optional ByVal BList As Integer() = Nothing, Optional ByVal NoUACCheck As Boolean = False, Optional ByVal UseBFile As String = "", Optional ByVal BFilePubKey As String = "")
        m_idexp = Date.MinValue
        ' ServicePointManager settings are process-wide, so this limit applies to every connection
        ' in the application, not just this form.
        System.Net.ServicePointManager.DefaultConnectionLimit = MaxCont
        OnStartingJChege(1)
		PrimaryXId = xidx
		PrimarySenKeys = iden : PrimaryCodeKeys = codn
		PrimarySerialId = sidx
		PrimaryLicense = lic
		prol = pol
		PrimaryProductKey = prod : PrimaryCorpCode = corp
		Seigentenx = seigenten
		SecondaryXId = xidx2
		SecondarySenKeys = iden2 : SecondaryCodeKeys = codn2
		SecondarySerialId = sidx2
		SecondaryProductKey = prod2 : SecondaryCorpCode = corp2
		SecondaryLicense = lic2x
		sndokran = sndokrank
		m_idels = ideas
		' Stores NoUACCheck into RequiresUac exactly as passed.
		RequiresUac = NoUACCheck
		' An empty secondary licence defaults to the primary one. m_licona is therefore also True
		' when no secondary licence was given.
		If SecondaryLicense = "" Then
			SecondaryLicense = PrimaryLicense
		End If
		If SecondaryLicense = PrimaryLicense Then
			m_licona = True
		Else
			m_licona = False
		End If
		_ehmhFlag = mah
		regpath1 = "Software\" & corp & "\" & prod
		' m_FstUse32BitReg and m_useSnd32BitReg are read here, so FstUse32BitReg and
		' UseSnd32BitReg must be set before setup for the Wow6432Node paths to take effect.
		If wtool.Check64bit() And m_FstUse32BitReg Then
			regpath1 = "Software\Wow6432Node\" & corp & "\" & prod
		End If

		regpath2 = "Software\" & corp2 & "\" & prod2
		If wtool.Check64bit() And m_useSnd32BitReg Then
			regpath2 = "Software\Wow6432Node\" & corp2 & "\" & prod2
		End If
		' With no secondary company and product, regpath2 points to a fixed placeholder key
		' instead of "Software\\\".
		If corp2 = "" And prod2 = "" Then
			regpath2 = "Software\Dummy"
		End If
		' Read from the primary path, because regpath1 is already built at this point while the
		' mode switch has not happened yet.
		editonname_test = ReadRegistryString(regpath1, "EditonNameCh", "", False, False)
		OnStartingJChege(1)
		ttime = New LL.TrustedTime( True )
		If GList Is Nothing Then
			GenTenList = gentenlists
		Else
			GenTenList = GList
		End If
		If BList Is Nothing Then
			BkList = syokibklist
		Else
			BkList = BList
		End If
		' Runs after BkList is assigned, and only when a file name is given.
		If UseBFile <> "" Then
			LoadBKList(UseBFile, BFilePubKey)
		End If
		' BackgroundWorker.RunWorkerAsync throws InvalidOperationException if the worker is still
		' busy, so setup cannot be re-entered while a reload is running.
		bW_tsReLoad.RunWorkerAsync()
		LicCheck(noload, noMsgBox)
		' Set only after LicCheck returns, so code running inside LicCheck still sees inited as
		' False.
		inited = True
	End Sub
    ''' <summary>
    ''' Accepts a server certificate only when SslPolicyErrors reports no problems. New installs it
    ''' on ServicePointManager, which makes it apply to all such requests in the process.
    ''' </summary>
    Private Function OnRemoteCertificateValidationCallback( _
                ByVal sender As Object, _
                ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, _
                ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, _
                ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) _
                As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function
	Dim backgroundLock As Boolean = False
	''' <summary>
	''' MouseDown handlers are attached to top-level controls, to each tab page and to each page's
	''' direct children. Controls nested deeper than that are not hooked.
	''' </summary>
	Public Sub New() '※初期化・バインド
		InitializeComponent()
		_bkMessages = ResourceStrings.stopr
		System.Net.ServicePointManager.DefaultConnectionLimit = MaxCont
		System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf OnRemoteCertificateValidationCallback)
		For Each cont As Control In Controls
			AddHandler cont.MouseDown, AddressOf RegwidMouseDown
		Next cont
		For Each tab As Control In _pagesTab.Controls
			AddHandler tab.MouseDown, AddressOf RegwidMouseDown
			For Each cont As Control In tab.Controls
				AddHandler cont.MouseDown, AddressOf RegwidMouseDown
			Next cont
		Next
		backbn = back.Text : nextbn = nextb.Text : cancelbn = cancel.Text
        ' A LicenseCheckSession of Version 2 or higher switches url to the alternate server path.
        Dim ls As New LicenseCheckSession
        If ls.Version >= 2 Then
            url = "https://devserver.example/webtest/sy2/"
        End If
	End Sub
#End Region
	Friend Function idchk(ByVal id As String, ByVal code As String, ByVal edito As Integer, ByRef UseVL As Boolean) As Boolean
		Dim channel As Integer = 0
		Dim idParts() As String, rawParts() As String
		Dim workId As String = id
		' The newer format is reordered and decoded before splitting into idParts. rawParts always
		' comes from the ID as entered.
		If _newIdFormat Then
			workId = idnarabikae(workId)
			workId = iddec(workId)
		End If
		Dim keyLank As Integer
		Dim volumeKey As Boolean
		Dim expireDate As Date
		Dim keyFlags As Integer
		idParts = workId.Split("-"c)
		rawParts = id.Split("-"c)
		Dim session As New LicenseCheckSession
		If Newd Then
			' A negative result rejects the ID. Otherwise the result becomes lcode, and keyLank
			' comes back as channel*10000+rank.
			Dim checkResult As Integer = DirectCast(session, LicenseChecker).checkkyoutukeysys(rawParts, keyFlags, keyLank, expireDate, False)
			If checkResult < 0 Then
				Return False
			End If
			' Example: 30002 gives channel 3 and rank 2. CInt rounds to nearest with ties to even
			' rather than truncating, so 15000 yields channel 2.
			channel = CInt(keyLank / 10000)
			keyLank = keyLank Mod 10000
			m_idexp = expireDate
			' m_idexp is stored before any later check, so it keeps this date even when idchk goes
			' on to return False.
			If expireDate.CompareTo(checktoday(False)) < 0 Then
				m_exped = True
			End If
			If SenKeys.Length < keyLank Then
				Return False
			End If
			' The ten-millions digit of keyFlags marks the key type: 2 is rejected and 3 means
			' volume. The low six digits must equal _systemId. Example: 30000123 with _systemId
			' "123" is a volume key that passes. CInt throws if _systemId is not numeric.
			If keyFlags \ 10000000 = 2 Or Not (keyFlags Mod 1000000 = CInt(_systemId)) Then
				Return False
			End If
			If keyFlags \ 10000000 = 3 Then
				volumeKey = True
			End If
			lcode = CStr(checkResult)
			m_ChannelID = channel
		Else
			' The older scheme has no expiry, so Date.MaxValue is used. Each part must pass chkd
			' and the whole set must pass chkid.
			m_idexp = Date.MaxValue
			For Each part As String In idParts
				If Not chkd(part) Then
					Return False
				End If
			Next
			If Not chkid(idParts) Then
				Return False
			End If
			m_ChannelID = 0
		End If
		If Not Newd Then
			' Only the older scheme computes the rank here, from the first part. The newer scheme
			' already has it from checkkyoutukeysys.
			keyLank = chklank(idParts(0), volumeKey, "")
		End If
		' The evaluation flags are reset for every call. A match in EValKey gives Integer.MaxValue
		' limits. evaldata is checked afterwards, and the loop does not exit early, so its last
		' matching entry wins.
		m_UseEvalKey = False
		If EValKey IsNot Nothing Then
			For Each evalKey As String In EValKey
				If evalKey = id Then
					lankevaluse = Integer.MaxValue
					m_UseingEvalDate = Integer.MaxValue
					m_UseEvalKey = True
				End If
			Next
		End If
		If evaldata IsNot Nothing Then
			For Each evalEntry As EvalLic In evaldata
				If evalEntry.id = id Then
					m_UseEvalKey = True
					m_UseingEvalDate = evalEntry.expday
					lankevaluse = evalEntry.evallank
					' An expired evaluation entry clears reged and checkd but does not return
					' here. The remaining checks still decide the result.
					If Not EvalDateSeter() Then
						reged = False
						m_exped = True
						checkd = False
					End If
				End If
			Next
		End If
		If keyLank = 0 Then
			Return False
		End If
		' The code is regenerated from the parsed parts, rank and _keyId, and must equal the
		' supplied code exactly.
		If gencode(idParts, keyLank, _keyId) <> code Then
			Return False
		End If
		If keyLank <> edito Then
			Return False
		End If
		' Example: with no whitelist and sndokran 3, edition 2 is rejected in secondary mode while
		' edition 3 passes.
		If _isSnd Then
			If m_AllowSndIDLank.Length >= 1 Then
				Dim allowed As Boolean = False
				For Each allowLank As Integer In m_AllowSndIDLank
					If edito = allowLank Then
						allowed = True
						Exit For
					End If
				Next
				If Not allowed Then
					Return False
				End If
			ElseIf edito < sndokran Then
				Return False
			End If
		End If
		' Requires at least five dash-separated groups in the original ID, otherwise indexing
		' throws. m_UseVAKey and _pdi are set only on success.
		_pdi = rawParts(4)
		m_UseVAKey = volumeKey
		Return True
	End Function

End Class
