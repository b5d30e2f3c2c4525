' Holds one process-wide set of FTP transfer settings and run state: connection and proxy details,
' transfer-mode flags, stored-procedure names for database updates, result counters and the
' selected file list. Every field and property is Shared, so all callers read and overwrite the
' same values, and whatever was assigned last stays in effect until it is assigned again. Nothing
' here validates or synchronizes access. Callers are expected to set the values before a transfer
' and read the counters afterwards.
Imports System.Diagnostics.CodeAnalysis

Imports Dart.PowerTCP.Ftp

''' <summary>
''' The class has only Shared members but keeps the implicit public constructor; the attribute
''' silences the Gendarme rule that reports this. Any instance created carries no state of its own.
''' </summary>
<SuppressMessage("Gendarme.Rules.Design", "TypesShouldNotHaveConstructorsInStaticHolderTypesRule")>
Public Class SFTPProperty
#Region " Structure "
    ''' <summary>
    ''' A value type, so the single copy kept in mProxy is changed member by member through the
    ''' Proxy* properties rather than being replaced.
    ''' </summary>
    Public Structure SProxy
        Public pServer As String
        Public pServerPort As Integer
        Public pID As String
        Public pPwd As String
        Public pType As FtpProxyType
    End Structure

    'FTP操作ステータス
    Public Enum SaveStatus
        ''' <summary>
        ''' Values are numbered from zero, so INSERT is what mSaveStatus holds until FTPSaveStatus
        ''' is assigned.
        ''' </summary>
        INSERT
        UPDATE
        DELETE
        ALLDELETE
    End Enum

#End Region

#Region " Property "

    Private Shared mACCLocalPath As String      'カスタマーのローカルPATH

    Private Shared mServer As String            'ＦＴＰサーバー
    Private Shared mServerPort As Integer       'ＦＴＰサーバーポート
    Private Shared mID As String                'ＦＴＰIDログイン
    Private Shared mPwd As String               'ＦＴＰパスワード
    Private Shared mTimeOut As Integer          'ＦＴＰタイムアウト
    ''' <summary>
    ''' There is no initializer, so the value starts as False until Passive is set.
    ''' </summary>
    Private Shared mPassive As Boolean          'パッシブモード(デフォルトTrue)
    Private Shared mFileType As FileType          'ファイルタイプ(デフォルト Text)
    Private Shared mBeginPath As String         'ログイン後最初のディレクトリー

    Private Shared mRemoteDir As String
    ''' <summary>
    ''' Because this is a field and not a property, assigning a member of it updates the shared copy
    ''' in place. Unset members start as Nothing or 0.
    ''' </summary>
    Private Shared mProxy As SProxy

    ''' <summary>
    ''' DBSave and IsExecute start True, while the four flags after them start False.
    ''' </summary>
    Private Shared mDBSave As Boolean = True    'RDB登録を行うかをチェックする
    Private Shared mExecute As Boolean = True   'RDB更新を行うかをチェックする
    Private Shared mGetExecute As Boolean = False 'ローカルの送り先にダウンロードする
    Private Shared mOverwritePrompt As Boolean = False '上書き確認
    Private Shared mHardPath As Boolean = False '直下指定
    Private Shared mMultiDown As Boolean = False '複数ダウンロード

    '選択ファイル情報
    Private Shared mUpFileInfo As sFTPComm.SelFileInfo()

    'FTPの件数
    Private Shared mTotalCount As Short  'ＦＴＰ件数
    ''' <summary>
    ''' The counters are Short, so they hold at most 32767. With Visual Basic's default overflow
    ''' checking, incrementing past that throws OverflowException.
    ''' </summary>
    Private Shared mSuccCount As Short   'ＦＴＰ成功件数
    Private Shared mFailCount As Short   'ＦＴＰ失敗件数

    ''' <summary>
    ''' This status selects which of the SpInsert, SpUpdate, SpDelete or SpAllDelete names is
    ''' relevant. It holds only what callers store, because nothing here switches it.
    ''' </summary>
    Private Shared mSaveStatus As SaveStatus 'FTP操作ステータス
    Private Shared mDummyStr As String

    'RDB更新ＳＰ名称、登録、更新、削除
    Private Shared mSpName, mSpInsert, mSpUpdate, mSpDelete, mSpAllDelete As String
    ''' <summary>
    ''' The key string is kept as given, with no parsing.
    ''' </summary>
    Private Shared mTableKeyStr As String

    Public Shared Property MultiDown() As Boolean
        Get
            Return mMultiDown
        End Get
        Set(ByVal Value As Boolean)
            mMultiDown = Value
        End Set
    End Property
    Public Shared Property HardPath() As Boolean
        Get
            Return mHardPath
        End Get
        Set(ByVal Value As Boolean)
            mHardPath = Value
        End Set
    End Property

    Public Shared Property OverwritePrompt() As Boolean
        Get
            Return mOverwritePrompt
        End Get
        Set(ByVal Value As Boolean)
            mOverwritePrompt = Value
        End Set
    End Property
    Public Shared Property IsExecute() As Boolean
        Get
            Return mExecute
        End Get
        Set(ByVal Value As Boolean)
            mExecute = Value
        End Set
    End Property
    Public Shared Property IsGetExecute() As Boolean
        Get
            ' Visual Basic identifiers are case-insensitive, so mgetExecute is the same field as
            ' mGetExecute declared above, which defaults to False.
            Return mgetExecute
        End Get
        Set(ByVal Value As Boolean)
            mgetExecute = Value
        End Set
    End Property

    Public Shared Property DBSave() As Boolean
        Get
            Return mDBSave
        End Get

        Set(ByVal Value As Boolean)
            mDBSave = Value
        End Set
    End Property

    '登録用ストアドプロシージャ
    Public Shared Property SpInsert() As String
        Get
            Return mSpInsert
        End Get

        Set(ByVal Value As String)
            mSpInsert = Value
        End Set
    End Property

    '更新用ストアドプロシージャ
    Public Shared Property SpUpdate() As String
        Get
            Return mSpUpdate
        End Get

        Set(ByVal Value As String)
            mSpUpdate = Value
        End Set
    End Property
    '削除用ストアドプロシージャ
    Public Shared Property SpDelete() As String
        Get
            Return mSpDelete
        End Get

        Set(ByVal Value As String)
            mSpDelete = Value
        End Set
    End Property
    Public Shared Property SpAllDelete() As String
        Get
            Return mSpAllDelete
        End Get

        Set(ByVal Value As String)
            mSpAllDelete = Value
        End Set
    End Property

    '更新用ストアドプロシージャ
    Public Shared Property SpName() As String
        Get
            Return mSpName
        End Get

        Set(ByVal Value As String)
            mSpName = Value
        End Set
    End Property
    '更新用主キー文字列
    Public Shared Property TableKeyStr() As String
        Get
            Return mTableKeyStr
        End Get

        Set(ByVal Value As String)
            mTableKeyStr = Value
        End Set
    End Property
    Public Shared Property DummyStr() As String
        Get
            Return mDummyStr
        End Get

        Set(ByVal Value As String)
            mDummyStr = Value
        End Set
    End Property
    Public Shared Property FTPSaveStatus() As SaveStatus
        Get
            Return mSaveStatus
        End Get

        Set(ByVal Value As SaveStatus)
            mSaveStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' TotalCount, FailCount and SuccCount are plain storage. Nothing here keeps TotalCount equal
    ''' to SuccCount plus FailCount, so callers must reset and update all three themselves.
    ''' </summary>
    Public Shared Property TotalCount() As Short
        Get
            Return mTotalCount
        End Get

        Set(ByVal Value As Short)
            mTotalCount = Value
        End Set
    End Property

    Public Shared Property FailCount() As Short
        Get
            Return mFailCount
        End Get

        Set(ByVal Value As Short)
            mFailCount = Value
        End Set
    End Property

    Public Shared Property SuccCount() As Short
        Get
            Return mSuccCount
        End Get

        Set(ByVal Value As Short)
            mSuccCount = Value
        End Set
    End Property
    ''' <summary>
    ''' The path is stored exactly as given. No trailing separator or existence check is applied.
    ''' </summary>
    Public Shared Property ACCLocalPath() As String
        Get
            Return mACCLocalPath
        End Get

        Set(ByVal Value As String)
            mACCLocalPath = Value
        End Set
    End Property

    Public Shared Property Server() As String
        Get
            Return mServer
        End Get

        Set(ByVal Value As String)
            mServer = Value
        End Set
    End Property

    Public Shared Property ServerPort() As Integer
        Get
            Return mServerPort
        End Get

        Set(ByVal Value As Integer)
            mServerPort = Value
        End Set
    End Property

    Public Shared Property ID() As String
        Get
            Return mID
        End Get

        Set(ByVal Value As String)
            mID = Value
        End Set
    End Property

    Public Shared Property Pwd() As String
        Get
            Return mPwd
        End Get

        Set(ByVal Value As String)
            mPwd = Value
        End Set
    End Property

    Public Shared Property BeginPath() As String
        Get
            Return mBeginPath
        End Get

        Set(ByVal Value As String)
            mBeginPath = Value
        End Set
    End Property

    Public Shared Property ProxyServer() As String
        Get
            ' Reads a member of the shared proxy structure. It returns Nothing until ProxyServer
            ' has been assigned.
            Return mProxy.pServer
        End Get

        Set(ByVal Value As String)
            ' Writes straight into the shared mProxy field, so the change is visible to every
            ' later reader of ProxyServer.
            mProxy.pServer = Value
        End Set
    End Property

    Public Shared Property ProxyServerPort() As Integer
        Get
            Return mProxy.pServerPort
        End Get

        Set(ByVal Value As Integer)
            ' Port 0 remains stored if ProxyServerPort is never assigned.
            mProxy.pServerPort = Value
        End Set
    End Property

    Public Shared Property ProxyID() As String
        Get
            Return mProxy.pID
        End Get

        Set(ByVal Value As String)
            mProxy.pID = Value
        End Set
    End Property

    Public Shared Property ProxyPwd() As String
        Get
            Return mProxy.pPwd
        End Get

        Set(ByVal Value As String)
            mProxy.pPwd = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is the Dart.PowerTCP FtpProxyType enumeration, kept alongside the other proxy
    ''' members in the same structure.
    ''' </summary>
    Public Shared Property ProxyType() As FtpProxyType
        Get
            Return mProxy.pType
        End Get

        Set(ByVal Value As FtpProxyType)
            mProxy.pType = Value
        End Set
    End Property

    Public Shared Property TimeOut() As Integer
        Get
            Return mTimeOut
        End Get

        Set(ByVal Value As Integer)
            mTimeOut = Value
        End Set
    End Property

    Public Shared Property Passive() As Boolean
        Get
            Return mPassive
        End Get

        Set(ByVal Value As Boolean)
            mPassive = Value
        End Set
    End Property

    Public Shared Property FileType() As FileType
        Get
            Return mFileType
        End Get

        Set(ByVal Value As FileType)
            mFileType = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of BeginPath; nothing here combines the two.
    ''' </summary>
    Public Shared Property RemoteDir() As String
        Get
            Return mRemoteDir
        End Get
        Set(ByVal Value As String)
            mRemoteDir = Value
        End Set
    End Property

    ''' <summary>
    ''' The file array is read through this getter. Assigning to GetUpFileInfo leaves mUpFileInfo
    ''' unchanged, because its setter body is empty.
    ''' </summary>
    Public Shared Property GetUpFileInfo() As sFTPComm.SelFileInfo()
        Get
            Return mUpFileInfo
        End Get
        Set(ByVal Value As sFTPComm.SelFileInfo())

        End Set
    End Property

    ''' <summary>
    ''' The file array is stored through this setter, while reading SetUpFileInfo always returns
    ''' Nothing. Callers must therefore pair SetUpFileInfo for writing with GetUpFileInfo for
    ''' reading.
    ''' </summary>
    Public Shared Property SetUpFileInfo() As sFTPComm.SelFileInfo()
        Get
            Return Nothing
        End Get
        Set(ByVal Value As sFTPComm.SelFileInfo())
            ' The array reference itself is stored. A caller that later changes elements of the
            ' array it passed changes what GetUpFileInfo returns.
            mUpFileInfo = Value
        End Set
    End Property

#End Region
End Class
