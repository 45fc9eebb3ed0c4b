' Opens the application's PostgreSQL connection for the base database manager. MyOpen builds a
' connection string from SharedInformation, filling in built-in defaults when no user name was
' given. It then searches several places for a connection text file and, if one is found, takes
' the connection string and the connection details from that file instead. Passwords in the file
' are decrypted with TripleDes unless NoDecrypt is set. Option Compare Text makes every `=` string
' comparison here case-insensitive. ClearProperties puts the command timeout back to a separately
' kept default.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports exec_kanri_bat_2017.MyApplication
Imports Ysd.Scat.Logger.LogWriterUtility
Imports Ysd.Scat.Logger
Imports Ysd.SCat.Core.Forms
Imports System.Xml.Serialization
Imports exec_kanri_bat_2017.Utility
Imports exec_kanri_bat_2017.Entity.WorkEntity

Namespace DataAccess
Public Class MyDataBaseManager
    Inherits Ysd.SCat.Db.Postgres.DataBaseManagerPostgres


    '2018-03-01 250トリハダシ--->>>
    Private _commandTimeoutDefault As Integer = MyBase.CommandTimeout
    '250トリハダシ---<<<

    '2018-03-01 250トリハダシ--->>>
    Public Property CommandTimeoutDefault() As Integer
        Get
            Return _commandTimeoutDefault
        End Get
        Set(ByVal value As Integer)
            _commandTimeoutDefault = value
        End Set
    End Property
    '250トリハダシ---<<<

    '2018-03-01 250トリハダシ--->>>
    Public Overrides Property CommandTimeout() As Integer
        Get
            ' Passes straight through to the base timeout; the value restored by ClearProperties
            ' is kept apart in CommandTimeoutDefault.
            Return MyBase.CommandTimeout
        End Get
        Set(ByVal value As Integer)
            MyBase.CommandTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' CommandTimeoutDefault starts as the base timeout read when the field was initialised, so a
    ''' CommandTimeout raised for a long statement lasts only until ClearProperties runs.
    ''' </summary>
    Public Overrides Sub ClearProperties()
        MyBase.CommandTimeout = CommandTimeoutDefault
    End Sub
    '250トリハダシ---<<<

    Private _noDecrypt As Boolean = False
    ''' <summary>
    ''' When True, passwords read from the connection file are used exactly as written instead of
    ''' going through TripleDes; it has to be set before MyOpen to take effect.
    ''' </summary>
    Public Property NoDecrypt() As Boolean
        Get
            Return _noDecrypt
        End Get
        Set(ByVal value As Boolean)
            _noDecrypt = value
        End Set
    End Property

    Private _useConnectText As Boolean = False
    ''' <summary>
    ''' Set to True only when MyOpen actually read a connection file; it stays False when the caller
    ''' supplied a user name or no file was found.
    ''' </summary>
    Public ReadOnly Property UseConnectText() As Boolean
        Get
            Return _useConnectText
        End Get
    End Property


    ''' <summary>
    ''' DB接続処理
    ''' </summary>
    ''' <param name="sharedInfo">共有情報</param>
    ''' <param name="_oracleUserName_Df">デフォルトログインユーザー</param>
    ''' <returns>接続成否</returns>
    Public Function MyOpen(ByVal sharedInfo As SharedInformation, Optional ByRef _oracleUserName_Df As String = "") As Boolean
        Try

            Dim appFilePath As String = ""
            Dim userFilePath As String = ""
            Dim publicFilePath As String = ""

            Dim fileName As String
            ' IsExSps overrides both SP choices below; every name starts with a backslash so it
            ' can be appended directly to a folder path.
            If sharedInfo.IsSpMode Then
                fileName = "\connect2Sp.txt"
            Else
                fileName = "\connect2.txt"
            End If

            '個別生成SPS対応
            If sharedInfo.IsExSps Then
                fileName = "\connect.txt"
            End If

            ' At this point appFilePath names the configuration XML, not a connection file; the
            ' same variable is later reused for whichever connection file is chosen.
            appFilePath = sharedInfo.ApplicationFolderPath & "\" & SharedInformation.APP_CONFIG_FILE

            userFilePath = sharedInfo.GetAppDataRoot2() & fileName
            publicFilePath = sharedInfo.ApplicationFolderPath & fileName

            '▼SPモードの場合、専用の接続設定ファイルがないと起動しない
            If sharedInfo.ActivationMode = "SP" Then
                ' In SP activation mode the two candidates become connect2sp.txt in the app data
                ' root and in the executable's base directory, which is joined without adding a
                ' separator.
                appFilePath = sharedInfo.GetAppDataRoot() & "\connect2sp.txt"
                userFilePath = AppDomain.CurrentDomain.BaseDirectory & "connect2sp.txt"
                ' This is the only way MyOpen returns False; every other failure is thrown.
                If Not System.IO.File.Exists(appFilePath) AndAlso Not System.IO.File.Exists(userFilePath) Then
                    MessageBoxExBase.ShowWarning("セキュリティパッケージ専用の設定ファイルが存在しないため、" & ControlChars.CrLf & "起動できません。（connectsp.txt）")
                    Return False
                End If
            End If

            'ログインユーザーが設定ファイルに記載されていない場合、自動ログイン
            Dim cnStr As String = ""
            ' True means no user name was supplied, so built-in defaults are filled in and later
            ' replaced by the connection file if one is found; False means the values already in
            ' sharedInfo are used and no file is read.
            Dim userSettingFlag As Boolean = True

            If sharedInfo.DbUserName.Length > 0 Then
                userSettingFlag = False
            Else
                If sharedInfo.IsSpMode Then
                    sharedInfo.DbUserName = "scmain_sp"
                    sharedInfo.DbPassWord = "<SCMAIN_SP_PASSWORD>"
                Else
                    sharedInfo.DbUserName = "scmain"
                    sharedInfo.DbPassWord = "<SCMAIN_PASSWORD>"
                End If
                sharedInfo.DbAddress = "127.0.0.1"
                sharedInfo.DbPort = "59626"
                sharedInfo.DbName = "scmain"

                '個別生成SPS対応
                If sharedInfo.IsExSps Then
                    sharedInfo.DbName = "exmain"
                End If

            End If

            ' This string is what gets opened whenever no connection file is read, for example
            ' when the caller gave a user name.
            Dim sb As New StringBuilder
            sb.Append("Server=").Append(sharedInfo.DbAddress)
            sb.Append(";Port=").Append(sharedInfo.DbPort)
            sb.Append(";Database=").Append(sharedInfo.DbName)
            sb.Append(";Encoding=UTF-8")
            sb.Append(";User Id=").Append(sharedInfo.DbUserName)
            sb.Append(";Password=").Append(sharedInfo.DbPassWord)
            sb.Append(";")
            cnStr = sb.ToString()

            ' The serializer is only used in the non-SP branch, to read PathUserSetting from the
            ' configuration XML.
            Dim objXML = New XmlSerializer(GetType(WkEntityConfigFile))

            Dim wkEntConf As WkEntityConfigFile
            Dim connect2PathAll As String
            Dim fileLoadFlag As Boolean = False

            ' In SP activation mode appFilePath is the SP connection file itself. Otherwise the
            ' config XML can point to a connection file under PathUserSetting. That file is
            ' used only if it exists; otherwise the per-user file and then the public file are
            ' tried.
            If sharedInfo.ActivationMode = "SP" Then
                fileLoadFlag = System.IO.File.Exists(appFilePath)
            ElseIf System.IO.File.Exists(appFilePath) Then
                Using fs As System.IO.FileStream = New System.IO.FileStream(appFilePath, FileMode.Open, FileAccess.Read)
                    wkEntConf = CType(objXML.Deserialize(fs), WkEntityConfigFile)

                    fs.Close()
                End Using

                ' fileName already begins with a backslash, so a PathUserSetting of "D:\cfg" gives
                ' "D:\cfg\connect2.txt".
                connect2PathAll = wkEntConf.PathUserSetting & fileName

                If System.IO.File.Exists(connect2PathAll) Then
                    appFilePath = connect2PathAll
                    fileLoadFlag = True
                End If

                ' PathUserSetting is copied into sharedInfo even when no connection file exists
                ' under it.
                sharedInfo.PathUserSetting = wkEntConf.PathUserSetting
            End If


            '既存処理
            If Not fileLoadFlag Then
                If System.IO.File.Exists(userFilePath) Then
                    fileLoadFlag = True
                    appFilePath = userFilePath
                ElseIf System.IO.File.Exists(publicFilePath) Then
                    fileLoadFlag = True
                    appFilePath = publicFilePath
                End If
            End If

            If fileLoadFlag Then
                Dim fileTextLine As String()
                Dim fileTextLineConnect As String()

                If userSettingFlag Then

                    _useConnectText = True

                    Using sr As New StreamReader(appFilePath, Encoding.GetEncoding("Shift-JIS"))
                        Dim max As Int32
                        Dim dataRec As String

                        cnStr = ""
                        ' Line one holds key=value pairs, each ending in ';'.
                        ' "Server=h;Port=5;Password=x;" splits into four pieces, the last one
                        ' empty, so max = 4 - 2 = 2 and the loop reads indexes 0 to 2. A line
                        ' without the final ';' loses its last pair.
                        fileTextLine = sr.ReadLine().Split(New Char() {";"c})
                        max = fileTextLine.Length - 2

                        For i As Integer = 0 To max
                            dataRec = fileTextLine(i)
                            ' A limit of 2 keeps any '=' inside a value: "Password=ab=c" gives
                            ' "Password" and "ab=c". A piece with no '=' has no index 1 and
                            ' throws, which reaches the outer handler.
                            fileTextLineConnect = dataRec.Split(New Char() {"="c}, 2)
                            cnStr = cnStr & fileTextLineConnect(0) & "="
                            ' The key match ignores case under Option Compare Text. If decryption
                            ' fails, a warning is logged and the text is used as written, so a
                            ' plain password still connects.
                            If fileTextLineConnect(0) = "Password" Then
                                If Not _noDecrypt Then
                                    Try
                                        cnStr = cnStr & TripleDes.DecryptString(fileTextLineConnect(1), Nothing, Nothing) & ";"
                                    Catch ex As Exception
                                        Dim logWith = LogAdd("エラー情報", LogMessageUtility.GetBaseExceptionInfo(ex))
                                        LogWarn("復号化に失敗しました", logWith)
                                        cnStr = cnStr & fileTextLineConnect(1) & ";"
                                    End Try
                                Else
                                    cnStr = cnStr & fileTextLineConnect(1) & ";"
                                End If
                            Else
                                cnStr = cnStr & fileTextLineConnect(1) & ";"
                            End If
                        Next

                        ' Line two is user|password|database|address|port, e.g.
                        ' "u|p|db|host|5432". Fewer than five fields throws. These values
                        ' overwrite sharedInfo for later users such as the pgpass file and psql,
                        ' but the connection itself is still opened with line one.
                        fileTextLine = sr.ReadLine().Split(New Char() {"|"c})
                        sharedInfo.DbUserName = fileTextLine(0)
                        If Not _noDecrypt Then
                            Try
                                sharedInfo.DbPassWord = TripleDes.DecryptString(fileTextLine(1), Nothing, Nothing)
                            Catch ex As Exception
                                Dim logWith = LogAdd("エラー情報", LogMessageUtility.GetBaseExceptionInfo(ex))
                                LogWarn("復号化に失敗しました", logWith)
                                sharedInfo.DbPassWord = fileTextLine(1)
                            End Try
                        Else
                            sharedInfo.DbPassWord = fileTextLine(1)
                        End If

                        sharedInfo.DbName = fileTextLine(2)
                        sharedInfo.DbAddress = fileTextLine(3)
                        sharedInfo.DbPort = fileTextLine(4)

                    End Using

                End If
            End If

            '接続文字列をベースクラスに渡す
            MyBase.ConnectionString = cnStr
            ' The password is masked before logging: "Password=abc;" is logged as
            ' "Password=****;", and the match ignores case.
            LogInfo("接続情報: " & Regex.Replace(If(MyBase.ConnectionString, ""), "(Password=)[^;]*", "$1****", RegexOptions.IgnoreCase))

            ' A failed Open is logged by the handler below and rethrown, so callers see an
            ' exception rather than False.
            MyBase.Open()

        Catch ex As Exception
            Dim logWith = LogAdd("エラー情報", LogMessageUtility.GetBaseExceptionInfo(ex))
            LogWarn("DB接続処理で失敗しました。", logWith)
            Throw
        End Try

        Return True

    End Function

End Class
End Namespace
