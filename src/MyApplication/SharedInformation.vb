' Holds application-wide state: folder and file-name constants, database connection settings,
' three database accessors, an exception handler, and mode and command-line values. Every accessor
' and handler setter stores the value locally and also on the same property of
' SharedInformationBase, so code reading the base properties gets the same object. Output folders
' derive from GetAppDataRoot, which uses PathUserSetting when set and otherwise local application
' data plus APP_DATA_COMPANY and APP_DATA_SYSTEM3; the user-setting, CSV work, barcode and
' master-pack paths append to that root. USER_SETTING_DIR joins the same folder constants without
' a root, giving a relative path that starts with a backslash.
Option Compare Text
Imports Ysd.SCat.Core.MyApplication
Imports Ysd.SCat.Core.DataAccess
Imports Ysd.SCat.Core.Errors
Imports exec_kanri_bat_2017.DataAccess
Imports exec_kanri_bat_2017.Errors
Imports Ysd.SCat.Core.Utility

Namespace MyApplication
''' <com>5AF19E927EE7</com>    <!-- SharedInformation -->
''' <summary>
''' 共有情報クラス
''' </summary>
''' <remarks></remarks>
Public Class SharedInformation
    Inherits SharedInformationBase

    ''' <summary>
    ''' Only calls the base constructor; fields start from their initializers, so strings are empty,
    ''' flags False and CmdLineArgs an empty dictionary, while _dbType and SyukaKyoten start as
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>SmartCat3用のデータ出力先（自社）</summary>
    Public Const APP_DATA_COMPANY As String = "\QuaneMex"
    ''' <summary>SmartCat_Sps用のデータ出力先（自社）</summary>
    Public Const APP_DATA_SYSTEM1 As String = "\SlipPrintSystem"

    ''' <summary>SmartCat3用のデータ出力先（システム）</summary>
    Public Const APP_DATA_SYSTEM3 As String = "\SmartCat3"
    ''' <summary>exspsのデータ出力先（システム）</summary>
    Public Const APP_DATA_SYSTEM_EX As String = "\ExSPS"
    ''' <summary>ユーザー設定保存フォルダ名</summary>
    Public Const APP_DATA_USER_SETTING As String = "\UserSetting"

    ''' <summary>ユーザー設定保存フォルダパス</summary>
    Public Const USER_SETTING_DIR As String = APP_DATA_COMPANY & APP_DATA_SYSTEM3 & APP_DATA_USER_SETTING


    ''' <summary>CSV取込ワークフォルダ</summary>
    Public Const APP_CSV_WORK_DIR As String = "\CsvWork"
    ''' <summary>CSV取込ワークファイル</summary>
    Public Const APP_CSV_WORK_FILE As String = "Import_CsvWork.csv"
    ''' <summary>バーコードイメージワークフォルダ</summary>
    Public Const BARCODE_IMAGE_WORK_DIR As String = "\BarCodeImage"
    ''' <summary>従来版のマスターパック出力ディレクトリ</summary>
    Public Const MASTERPACK_WORK_DIR As String = "\MasterPack"
    ''' <summary>systemconfigファイル名</summary>
    Public Const APP_CONFIG_FILE As String = "SmartCat.Config.xml"

    ''' <summary>Databaseユーザー名</summary>
    Private _dbUserName As String = ""
    ''' <summary>Databaseユーザーパスワード</summary>
    Private _dbPassWord As String = ""
    ''' <summary>Database名</summary>
    Private _dbName As String = ""
    ''' <summary>Databaseユーザー名Nomal</summary>
    Private _dbUserName_Nomal As String = ""
    ''' <summary>Databaseアドレス</summary>
    Private _dbAddress As String = ""
    ''' <summary>Databaseポート</summary>
    Private _dbPort As String = ""
    ''' <summary>ApplicationSettingsで指定したアプリケーションフォルダパス</summary>
    Private _applicationFolderPath As String = ""

    ''' <summary>マイデータベースアクセサー（本番用）</summary>
    Private _myDatabase As MyDataBaseManager = Nothing

    ''' <summary>マイデータベースアクセサー（スレッド用）</summary>
    Private _myDatabaseSecond As MyDataBaseManager = Nothing

    ''' <summary>マイデータベースアクセサー（サブスレッド用）</summary>
    Private _myDatabaseThird As MyDataBaseManager = Nothing

    ''' <summary>マイデータベースアクセサー（スレッド用）</summary>
    Public Property MyDatabase() As MyDataBaseManager
        Get
            ' Returns the local field; the setter below keeps the base property in step.
            Return _myDatabase
        End Get
        Set(ByVal value As MyDataBaseManager)
            _myDatabase = value
            ' The base class gets the same accessor, so code reading MyBase.MyDatabase uses this
            ' connection as well.
            MyBase.MyDatabase = value
        End Set

    End Property
    ''' <summary>マイデータベースアクセサー（スレッド用）</summary>
    Public Property MyDatabaseSecond() As MyDataBaseManager
        Get
            ' Returns only the local field.
            Return _myDatabaseSecond
        End Get
        Set(ByVal value As MyDataBaseManager)
            _myDatabaseSecond = value
            ' Mirrored into the base class in the same way as MyDatabase.
            MyBase.MyDatabaseSecond = value

        End Set

    End Property
    ''' <summary>マイデータベースアクセサー（スレッド用）</summary>
    Public Property MyDatabaseThird() As MyDataBaseManager
        Get
            Return _myDatabaseThird
        End Get
        Set(ByVal value As MyDataBaseManager)
            _myDatabaseThird = value
            ' Mirrored into the base class as well.
            MyBase.MyDatabaseThird = value

        End Set

    End Property


    ''' <summary>マイ例外ハンドラ</summary>
    Private _myExHandler As ExceptionHandlerEx = Nothing

    Public Property MyExHandler() As ExceptionHandlerEx
        Get
            Return _myExHandler
        End Get
        Set(ByVal value As ExceptionHandlerEx)
            _myExHandler = value
            ''''ベースAPも設定しないと死ぬ。。
            MyBase.MyExHandler = value
        End Set

    End Property

    '''	<summary>
    '''	ユーザー設定ファイルパス
    '''	</summary>
    Private _pathUserSetting As String = ""

    ''' <summary>
    ''' Feeds GetAppDataRoot and GetAppDataRoot2: any non-empty value replaces the default data
    ''' root.
    ''' </summary>
    Public Property PathUserSetting() As String
        Get
            Return _pathUserSetting
        End Get
        Set(ByVal Value As String)
            ' Trailing backslashes are trimmed because every derived path appends a part starting
            ' with a backslash. Example: C:\Data\ is stored as C:\Data, and GetUserSettingPath
            ' then gives C:\Data\UserSetting. A Nothing value throws on TrimEnd.
            _pathUserSetting = Value.TrimEnd("\"c)
        End Set
    End Property

    ''' <summary>
    ''' Database type code; IsPostgres tests for "1" and IsOracle for "2", so Nothing or any other
    ''' value makes both False.
    ''' </summary>
    Private _dbType As String


    Public Property DbType() As String
        Get
            Return _dbType
        End Get
        Set(ByVal Value As String)
            _dbType = Value
        End Set
    End Property

    ''' <summary>
    ''' アプリケーションデータの出力先ルートを返す
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetAppDataRoot() As String
        ' When PathUserSetting is empty, the root is local application data plus
        ' \QuaneMex\SmartCat3. A set path is used as the root by itself, with no company or system
        ' folder added.
        If (String.IsNullOrEmpty(Me.PathUserSetting)) Then
            Return SharedApplication.GetSpFolderLocalApplicationData() & APP_DATA_COMPANY & APP_DATA_SYSTEM3
        Else
            Return Me.PathUserSetting
        End If
    End Function

    ''' <summary>
    ''' ユーザー設定保存先ディレクトリを返す
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetUserSettingPath() As String
        Return String.Concat(Me.GetAppDataRoot(), APP_DATA_USER_SETTING)
    End Function
    ''' <summary>
    ''' APPCONFIGファイルパスを返す
    ''' </summary>
    ''' <returns></returns>
    Public Overridable Function GetAppConfigFilePath() As String
        ' Takes the file from the executable's base directory, not the data root, so
        ' PathUserSetting has no effect here. BaseDirectory normally ends with a separator, which
        ' the plain concatenation relies on.
        Return System.AppDomain.CurrentDomain.BaseDirectory & APP_CONFIG_FILE
    End Function
    ''' <summary>
    ''' アプリケーションデータの出力先ルートを返す (SPSフォルダ！)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetAppDataRoot1() As String
        ' Always under local application data with the APP_DATA_SYSTEM1 folder, ignoring
        ' PathUserSetting.
        Return SharedApplication.GetSpFolderLocalApplicationData() & APP_DATA_COMPANY & APP_DATA_SYSTEM1
    End Function

    ''' <summary>
    ''' アプリケーションデータの出力先ルートを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetAppDataRoot2() As String
        ' Same choice as GetAppDataRoot, except that with PathUserSetting empty and IsExSps True,
        ' the APP_DATA_SYSTEM_EX folder replaces APP_DATA_SYSTEM3.
        If (String.IsNullOrEmpty(Me.PathUserSetting)) Then
            If (Me.IsExSps = True) Then
                Return SharedApplication.GetSpFolderLocalApplicationData() & APP_DATA_COMPANY & APP_DATA_SYSTEM_EX
            Else
                Return SharedApplication.GetSpFolderLocalApplicationData() & APP_DATA_COMPANY & APP_DATA_SYSTEM3
            End If
        Else
            ' A set PathUserSetting wins regardless of IsExSps.
            Return Me.PathUserSetting
        End If

    End Function

    ''' <summary>
    ''' CSV取込ワークファイルのパスを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetCsvImpWorkFilePath() As String
        ' Example: root C:\Data gives C:\Data\CsvWork\Import_CsvWork.csv. Only the path is built;
        ' no folder or file is created.
        Return String.Concat(Me.GetAppDataRoot(), APP_CSV_WORK_DIR, "\", APP_CSV_WORK_FILE)
    End Function

    ''' <summary>
    ''' バーコードイメージワークフォルダのパスを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetBarcodeImageWorkDirPath() As String
        ' Ends with a backslash so callers can append a file name directly.
        Return String.Concat(Me.GetAppDataRoot(), BARCODE_IMAGE_WORK_DIR, "\")
    End Function

    ''' <summary>
    ''' マスタパック出力用ワークフォルダのパスを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetMasterPackWorkDirPath() As String
        ' Same trailing-backslash form as the barcode folder path.
        Return String.Concat(Me.GetAppDataRoot(), MASTERPACK_WORK_DIR, "\")
    End Function

#Region "ApplicatioSettingsの値"

    ''' <summary>
    ''' Databaseユーザー名
    ''' </summary>
    Public Property DbUserName() As String
        Get
            ' Connection settings from here to ApplicationFolderPath are stored as given, with no
            ' trimming or validation.
            Return Me._dbUserName
        End Get
        Set(ByVal value As String)
            Me._dbUserName = value
        End Set
    End Property

    ''' <summary>
    ''' Databaseユーザーパスワード
    ''' </summary>
    Public Property DbPassWord() As String
        Get
            Return Me._dbPassWord
        End Get
        Set(ByVal value As String)
            Me._dbPassWord = value
        End Set
    End Property

    ''' <summary>
    ''' Database名
    ''' </summary>
    Public Property DbName() As String
        Get
            Return Me._dbName
        End Get
        Set(ByVal value As String)
            Me._dbName = value
        End Set
    End Property

    ''' <summary>
    ''' Databaseユーザー名_Nomal
    ''' </summary>
    Public Property DbUserName_Nomal() As String
        Get
            Return Me._dbUserName_Nomal
        End Get
        Set(ByVal value As String)
            Me._dbUserName_Nomal = value
        End Set
    End Property

    ''' <summary>
    ''' Databaseアドレス
    ''' </summary>
    Public Property DbAddress() As String
        Get
            Return Me._dbAddress
        End Get
        Set(ByVal value As String)
            Me._dbAddress = value
        End Set
    End Property

    ''' <summary>
    ''' Databaseポート
    ''' </summary>
    Public Property DbPort() As String
        Get
            Return Me._dbPort
        End Get
        Set(ByVal value As String)
            Me._dbPort = value
        End Set
    End Property

    ''' <summary>
    ''' ApplicationSettingsで指定したアプリケーションフォルダパス
    ''' </summary>
    Public Property ApplicationFolderPath() As String
        Get
            ' Independent of PathUserSetting; none of the path methods here read it.
            Return Me._applicationFolderPath
        End Get
        Set(ByVal value As String)
            Me._applicationFolderPath = value
        End Set
    End Property

    ''' <summary>
    ''' スプール処理モード
    ''' </summary>
    Private _isSpMode As Boolean = False
    ''' <summary>
    '''　起動モード
    ''' </summary>
    Private _activationMode As String = ""

    ''' <summary>
    '''　コマンドライン引数
    ''' </summary>
    Private _cmdLineArgs As New Dictionary(Of String, String)

#End Region

#Region "jiskレスポンス用"
    ''' <summary>出荷拠点</summary>
    Private _syukaKyoten As String
    ''' <summary>
    ''' 出荷拠点プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SyukaKyoten() As String
        Get
            ' SyukaKyoten and IsKanriKyoten are only stored; nothing in this class reads them.
            Return _syukaKyoten
        End Get
        Set(ByVal value As String)
            _syukaKyoten = value
        End Set
    End Property

    ''' <summary>
    ''' 管理拠点か？
    ''' </summary>
    Private _isKanriKyoten As Boolean

    ''' <summary>
    ''' 管理拠点か？プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsKanriKyoten() As Boolean
        Get
            Return _isKanriKyoten
        End Get
        Set(ByVal value As Boolean)
            _isKanriKyoten = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' DB連想値がPostgresか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsPostgres() As Boolean
        Get
            ' An exact "1" is needed; a padded value such as " 1" makes this False.
            Return (Me._dbType = "1")
        End Get
    End Property

    ''' <summary>
    ''' DB連想値がOracleか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsOracle() As Boolean
        Get
            Return (Me._dbType = "2")
        End Get
    End Property


    Public ReadOnly Property IsSpMode() As Boolean
        Get
            ' Read-only view of _isSpMode, which starts False.
            Return Me._isSpMode
        End Get
    End Property


    Public ReadOnly Property IsExSps() As Boolean
        Get
            ' Read-only view of _isExSps, which starts False; GetAppDataRoot2 switches folders on
            ' it.
            Return Me._isExSps
        End Get
    End Property

    Private _isExSps As Boolean = False

    Public Property ActivationMode() As String
        Get
            Return _activationMode
        End Get
        Set(ByVal Value As String)
            _activationMode = Value
        End Set
    End Property


    ''' <summary>
    ''' The setter replaces the whole dictionary and accepts Nothing. Option Compare Text does not
    ''' reach Dictionary keys, which use the default comparer and so match case-sensitively.
    ''' </summary>
    Public Property CmdLineArgs() As Dictionary(Of String, String)
        Get
            Return _cmdLineArgs
        End Get
        Set(ByVal Value As Dictionary(Of String, String))
            _cmdLineArgs = Value
        End Set
    End Property


End Class
End Namespace
