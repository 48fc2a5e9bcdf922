Namespace ImageEditor
Module LicenseCheck
    ''' <summary>
    ''' FactorA, FactorB, Offset and Multiplier are the coefficients shared by ComputeKeyCode and
    ''' SplitKeyCode. Changing one of them changes every code and its inverse together.
    ''' </summary>
    Public FactorA As Long = &H4FF6F31
    Public FactorB As Long = &H3085
    Public Offset As Long = &HC6D
    Public Multiplier As Long = &H2E85
    ''' <summary>
    ''' 1073741824 is 2^30 bytes.
    ''' </summary>
    Public SizeLimit As Long = 1073741824
    '###################################################################
    '  system function
    '###################################################################
    Public Function RunTrialCheck() As Boolean
        Try
            Dim bbb As String
            Dim rtencode As Boolean
            bbb = FetchServerDate()
            ' Substring(0, 4) throws on a result shorter than four characters, and the outer Catch
            ' then returns False.
            If bbb.Substring(0, 4) = "2100" Then
                MsgBox("ネットワークに異常があるため、試用はできません")
                Return False
            End If
            If bbb.Substring(0, 4) = "2200" Then
                MsgBox("何らかのエラーが発生したため、試用はできません")
                Return False
            End If
            ' First trial: FetchServerDate has just set AppState.TrialStartDate from the server
            ' reply, and that value is saved as Trialstartdate under the current user.
            ' CreateSubKey opens the key if it already exists.
            If bbb.Substring(0, 4) = "2000" Then
                Dim al As Microsoft.Win32.RegistryKey
                al = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\EvreTra\aucimage")
                al.SetValue("Trialstartdate", AppState.TrialStartDate)
                MsgBox("本日より7日間、プログラムの試用ができます。")
                rtencode = True
            Else
                ' The trial ends when the stored start date Jdat is later than the server date
                ' Cdat plus seven days. Example: with a server date on day 10 the limit is day 17,
                ' so a start on day 18 ends the trial, while a start on day 12 leaves 17 - 12 = 5
                ' days.
                Dim Jdat As DateTime = DateTime.Parse(AppState.TrialStartDate)
                Dim Cdat As DateTime = DateTime.Parse(bbb)
                Dim limitdat As DateTime = Cdat.AddDays(7)
                Dim rc As Integer = DateTime.Compare(Jdat, limitdat)
                If rc > 0 Then
                    MsgBox("試用期間が過ぎました。引き続き利用するにはライセンスキーが必要です。" & vbCrLf &
                           "詳しくは,service.exampleを参照して下さい。")
                    Return False
                Else
                    Dim ts As TimeSpan = limitdat.Subtract(Jdat)
                    ' The "%d" format prints only the whole-days part, so a span under 24 hours
                    ' prints "0" and shows the less-than-a-day message.
                    Dim tss As String = ts.ToString("%d")
                    If tss = "0" Then
                        MsgBox("試用期間は、1日を切りました。")
                    Else
                        MsgBox("試用期間は、あと" & tss & "日です。")
                    End If
                    rtencode = True
                End If
            End If
            Return rtencode
        Catch ex As Exception
            MsgBox("SysError80 : 予期せぬエラーが発生しました。" & "\n" & ex.ToString())
            Dim msg As String = "SysError80 : 予期せぬエラーが発生しました。" & "\n "
            Dim msg2 As String = ex.ToString()
            ' WriteLog swallows its own failures, so logging here cannot stop the False return.
            WriteLog(msg, msg2)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Asks the install-check CGI about this machine and returns either a date string or an error
    ''' sentinel that RunTrialCheck reads by prefix. The request sends an MD5 of machine ID, Windows
    ''' version and a fixed suffix as p0, with the version and ID as p1 and p2. When the connection
    ''' gives no HTTP reply, the base URL is refreshed through UpdateUrlFromServer and the request
    ''' is retried once. A reply is accepted only when its field 3 equals MD5(field 2 + "date").
    ''' </summary>
    Public Function FetchServerDate() As String
        Dim rtstr As String
        Dim hkey As String = GetWindowsVersion()
        Dim mid As String = GetWindowsProductId()
        ' GetWindowsProductId returns "" when the registry holds no product ID. The function then
        ' leaves with the generic-error sentinel.
        If mid = "" Then
            Dim msg1 As String = "SysError81 : Cannot get Product ID"
            Dim msg2 As String = ""
            WriteLog(msg1, msg2)
            Return "2200/01/01 00:00:00"
        End If
        Dim mbuf As String = mid + hkey + "xyz999abc"
        ' p0 is the lowercase 32-character hex digest from HashStringMd5.
        Dim xkey As String = HashStringMd5(mbuf)
        Dim date1 As String = ""
        ' Counts attempts. After the first failed attempt it becomes 1 and the code jumps back to
        ' label 1110. After a second failure it becomes 2 and falls through to label 1111.
        Dim retryflag As Integer = 0

        Dim crl As New WebDownloader
1110:   Try
            Dim url As String = My.Settings.Url & "/cgi/checkinstall.cgi" & "?p0=" & xkey & "&p1=" & hkey & "&p2=" & mid
            Dim data As Byte() = crl.DownloadData(url)
            Dim dataString As String = System.Text.Encoding.UTF8.GetString(data)
            Dim strStart As Integer = dataString.IndexOf("%%START%%")
            Dim strEnd As Integer = dataString.IndexOf("%%END%%")
            ' The payload sits between the markers, and 9 is the length of "%%START%%". A missing
            ' marker gives wrong offsets and Substring may throw, which lands in the general Catch
            ' (Error15).
            date1 = dataString.Substring(strStart + 9, strEnd - strStart - 9)

        Catch ex As Net.WebException
            ' No Response object means no HTTP reply arrived. On the first attempt date1 stays
            ' empty so the retry block below runs. On the retry the user is told and the code
            ' gives up.
            If ex.Response Is Nothing Then
                If retryflag = 0 Then
                    date1 = ""
                Else
                    MsgBox("Error11 : ネットワークが接続できないため、試用ができません。接続を確認して下さい。")
                    date1 = ""
                    GoTo 1111
                End If
            ElseIf (CType(ex.Response, Net.HttpWebResponse).StatusCode = Net.HttpStatusCode.InternalServerError) Then
                MsgBox("Error12 : 認証サーバでエラーが発生したため試用ができません。時間をおいて再試行して下さい。")
                mbuf = "Error12 : 認証サーバでエラーが発生したため試用ができません。時間をおいて再試行して下さい。"
                date1 = ex.ToString()
                WriteLog(mbuf, date1)
                date1 = ""
                GoTo 1111
            ElseIf (CType(ex.Response, Net.HttpWebResponse).StatusCode = Net.HttpStatusCode.ServiceUnavailable) Then
                MsgBox("Error13 : 認証サーバが一時的にサービス停止しているため試用ができません。時間をおいて再試行して下さい。")
                date1 = ""
                GoTo 1111
            Else
                MsgBox("Error14 : ネットワークで不明なエラーが発生したため、試用ができません。")
                mbuf = "Error14 : ネットワークで不明なエラーが発生したため、試用ができません。"
                date1 = ex.ToString()
                WriteLog(mbuf, date1)
                date1 = ""
                GoTo 1111
            End If
        Catch ex As Exception
            MsgBox("Error15 : 認証処理で不明なエラーが発生したため、試用ができません。")
            mbuf = "Error15 : 認証処理で不明なエラーが発生したため、試用ができません。"
            date1 = ex.ToString()
            WriteLog(mbuf, date1)

            date1 = ""
            GoTo 1111
        End Try
        ' A non-empty payload skips the retry. An empty one, including an empty download, first
        ' asks UpdateUrlFromServer for a new base URL and then loops once.
        If date1 <> "" Then
            GoTo 1111
        Else
            UpdateUrlFromServer()
            retryflag = retryflag + 1
            If (retryflag <= 1) Then
                GoTo 1110
            End If
        End If
1111:   If date1 = "" Then
            ' Every failure path arrives here with date1 empty and returns the generic-error
            ' sentinel.
            mbuf = "SysError79 : checkinstall.cgi response string is Null"
            date1 = ""
            WriteLog(mbuf, date1)

            Return "2200/01/01 00:00:00"
        End If
        Try
            ' The reply must have at least four "&"-separated fields: 0 becomes the trial start
            ' date, 2 is the returned date and 3 is the check hash. Field 1 is not read. Fewer
            ' fields raise IndexOutOfRange, which the Catch below handles.
            Dim pramsp = date1.Split("&")
            Dim returncode As String = pramsp(0)
            Dim date2 As String = pramsp(2)
            Dim chkkey2 As String = pramsp(3)
            mbuf = date2 + "date"
            Dim chkkey1 As String = HashStringMd5(mbuf)
            ' On a mismatch the function returns the sentinel that RunTrialCheck reports as a
            ' network problem.
            If chkkey1 <> chkkey2 Then
                mbuf = "SysError78 :Unknown Error"
                date1 = ""
                WriteLog(mbuf, date1)

                Return "2100/01/01 00:00:00"
            Else
                ' AppState.TrialStartDate changes only after the check passes.
                AppState.TrialStartDate = returncode
                rtstr = date2

            End If
        Catch
            MsgBox("Error82 : プログラムに障害が発生したため 、試用ができません。")
            mbuf = "SysError82 :parameter sepalation Error"
            date1 = ""
            WriteLog(mbuf, date1)
            rtstr = "2200/01/01 00:00:00"
        End Try
        Return rtstr
    End Function


    ''' <summary>
    ''' Checks the stored license offline, in this order: Licensekey, Installdate and Installkey
    ''' must be present; the number after the dot in Installdate must match a value derived from its
    ''' time; Installkey must equal MD5(Installdate + "91"); Authorizationykey must equal
    ''' MD5(Licensekey + machine ID); and two byte checksums must match the blue channels of
    ''' F5forecolor and F6forecolor. Any failed step returns False. Success sets
    ''' AppState.LicenseKey.
    ''' </summary>
    Public Function IsLicenseValid() As Boolean

        Dim ukey As Microsoft.Win32.RegistryKey
        Dim pkey As Microsoft.Win32.RegistryKey
        ukey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\EvreTra\aucimage", False)
        If ukey Is Nothing Then
            Return False
        End If
        '  チェックする。Licensekey がない場合はGUIモードで実行
        Dim kkey As String
        ' GetValue gives Nothing for a missing value, and Nothing = "" is True in VB string
        ' comparison, so missing and empty values both fail.
        kkey = ukey.GetValue("Licensekey")
        If kkey = "" Then
            ukey.Close()
            Return False
        End If
        '         日付を取り出し
        Dim idats As String = ukey.GetValue("Installdate")
        If idats = "" Then
            ukey.Close()
            Return False
        End If

        '   HMACを取り出し
        Dim iskey As String = ukey.GetValue("Installkey")
        If iskey = "" Then
            ukey.Close()
            Return False
        End If
        ukey.Close()

        Dim datbuf1 As String = idats
        Dim datbuf2() As String
        ' Installdate is expected as "<date>.<number>". Without a dot, datbuf2(1) throws, and this
        ' method does not catch it.
        datbuf2 = datbuf1.Split(".")
        Dim dats As DateTime = DateTime.Parse(datbuf2(0))
        Dim tmp5 As Integer = dats.Hour
        Dim tmp2 As Integer = dats.Minute
        Dim tmp3 As Integer = dats.Second
        Dim tmp6 As Integer = dats.Day
        ' Example: 14:25:30 on day 7 gives ((25 + 30) * 14 + 7) * 3 = 777 * 3 = 2331, so the
        ' suffix must be 2331.
        Dim timekey As Integer = ((tmp2 + tmp3) * tmp5 + tmp6) * 3

        ' The String is converted implicitly to Integer, and a non-numeric suffix throws.
        Dim inkey As Integer = datbuf2(1)
        If inkey <> timekey Then
            Return False
        End If
        Dim mbuf As String = idats + "91"
        Dim xkey As String = HashStringMd5(mbuf)
        If xkey <> iskey Then
            Return False
        End If
        Dim mid As String = GetWindowsProductId()
        ' mid is already the truncated hash from GetWindowsProductId. The digest therefore depends
        ' on both the key and this machine.
        Dim khkey As String = kkey + mid

        Dim khBuff As [Byte]() = System.Text.Encoding.UTF8.GetBytes(khkey)
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim havalue As [Byte]() = md5.ComputeHash(khBuff)
        md5.Clear()
        Dim havalue2 As New System.Text.StringBuilder()
        ' Each byte becomes two lowercase hex digits, 32 characters in all. This is the same form
        ' ConvertBase64ToHex produced when AuthorizeLicenseKey stored Authorizationykey.
        For Each bt As Byte In havalue
            havalue2.Append(bt.ToString("x2"))
        Next

        Dim authkey As String
        ' The key is opened again because ukey was closed above.
        pkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\EvreTra\aucimage", False)
        If pkey Is Nothing Then
            pkey.Close()
            Return False
        End If
        authkey = pkey.GetValue("Authorizationykey")
        pkey.Close()
        If havalue2.ToString() = authkey Then
            Dim f5fc As System.Drawing.Color = My.Settings.F5forecolor
            Dim f6fc As System.Drawing.Color = My.Settings.F6forecolor
            Dim db As [Byte]() = System.Text.Encoding.UTF8.GetBytes(kkey)
            Dim tsum1 As Integer = 0
            ' The byte sum mod 256 equals ComputeChecksum(Licensekey), which RegisterLicenseKey
            ' stored in F5forecolor. Color.FromArgb with a value below 256 puts it in the blue
            ' channel. Example: bytes summing to 1300 give 1300 mod 256 = 20.
            For cnt As Integer = 0 To db.Length - 1 Step 1
                tsum1 = tsum1 + db(cnt)
            Next
            tsum1 = tsum1 Mod 256
            If tsum1 <> f5fc.B Then
                Return False
            End If
            ' The same checksum over the stored authorization hex is compared with F6forecolor.
            db = System.Text.Encoding.UTF8.GetBytes(authkey)
            Dim tsum2 As Integer = 0
            For cnt As Integer = 0 To db.Length - 1 Step 1
                tsum2 = tsum2 + db(cnt)
            Next
            tsum2 = tsum2 Mod 256
            If tsum2 <> f6fc.B Then
                Return False
            End If
            AppState.LicenseKey = kkey
            Return True

        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Joins url, key1, key2 and fpath with "/" and maps each character. The first three slashes
    ''' become Z, A and U, and any later slash also becomes U. Every other character is read as a
    ''' digit and replaced from a 30-character alphabet. The result is encrypted by EncryptAes under
    ''' a fixed password and returned as Base64.
    ''' </summary>
    Public Function BuildEncodedKey(key1 As String, key2 As String, fpath As String, url As String) As String
        Dim rtstr As String

        ' URLとファイル・パスを結合します
        Dim cryptstr As String
        Dim srt As String = url & "/" & key1 & "/" & key2 & "/" & fpath
        Dim path As String = srt
        'P 暗号化
        cryptstr = ""
        ' The alphabet starts as A–Z then 0–9, 36 characters. Marking I, A, O, U, Z and 0 with "@"
        ' and then deleting "@" leaves 30, so Z, A and U can only come from slashes.
        For j As Integer = Asc("A") To Asc("Z") Step 1
            cryptstr = cryptstr & Chr(j)
        Next
        For j As Integer = Asc("0") To Asc("9") Step 1
            cryptstr = cryptstr & Chr(j)
        Next
        cryptstr = cryptstr.Replace("I", "@")
        cryptstr = cryptstr.Replace("A", "@")
        cryptstr = cryptstr.Replace("O", "@")
        cryptstr = cryptstr.Replace("U", "@")
        cryptstr = cryptstr.Replace("Z", "@")
        cryptstr = cryptstr.Replace("0", "@")
        cryptstr = cryptstr.Replace("@", "")
        rtstr = ""
        Dim s As Integer = 0
        For i As Integer = 0 To path.Length - 1 Step 1
            If path.Substring(i, 1) = "/" Then
                If s = 0 Then
                    rtstr = rtstr & "Z"
                    s = 1
                ElseIf s = 1 Then
                    rtstr = rtstr & "A"
                    s = 2
                ElseIf s = 2 Then
                    rtstr = rtstr & "U"
                    ' 3で固定でも可
                End If
            Else
                ' Digit d picks cryptstr(d + 10 * prnd) with prnd from 0 to 2, so each digit has
                ' three possible letters; for example, digit 4 with prnd 2 uses index 24. Every
                ' non-slash character goes through CDbl, so a letter or "." in any part throws.
                Dim rnd2 As System.Random = New System.Random(DateTime.Now.Millisecond)
                Dim prnd As Integer = rnd2.Next(3)

                rtstr = rtstr & cryptstr.Substring(CInt(CDbl(path.Substring(i, 1)) + 10 * prnd), 1)
            End If
        Next
        rtstr = EncryptAes(rtstr, "V01-L01")
        Return rtstr
    End Function

    ''' <summary>
    ''' Both strings are parsed as Long, and a failed parse leaves 0. The result is (FactorA * int1
    ''' + FactorB * int2 + Offset) * Multiplier. The message appears only when cc1 parses and cc2
    ''' does not, and the computation continues in every case. VB checks integer overflow by
    ''' default, so large inputs throw OverflowException.
    ''' </summary>
    Public Function ComputeKeyCode(cc1 As String, cc2 As String) As Long
        Dim p1 As Boolean
        Dim p2 As Boolean
        Dim int1 As Long
        Dim int2 As Long
        p1 = Long.TryParse(cc1, int1)
        p2 = Long.TryParse(cc2, int2)
        If p1 And Not p2 Then
            MsgBox("System Error : Crypt Error")
        End If
        Dim codeValue As Long = (FactorA * int1 + FactorB * int2 + Offset) * Multiplier
        Return codeValue
    End Function


    ''' <summary>
    ''' Reverses ComputeKeyCode: it divides out Multiplier and removes Offset, then takes the
    ''' quotient by FactorA and the remainder divided by FactorB. "/" is floating division, and
    ''' assigning to Integer rounds to the nearest value, so the first part comes back as int1 only
    ''' while FactorB * int2 is under half of FactorA. Returns True in every case.
    ''' </summary>
    Public Function SplitKeyCode(ckey As Long, ByRef ccb1 As Integer, ByRef ccb2 As Integer) As Boolean
        Dim tkey As Long = (ckey / Multiplier) - Offset
        Dim ca As Integer = tkey / FactorA
        Dim ckc As Integer = tkey Mod FactorA
        ckc = ckc / FactorB
        ccb1 = ca
        ccb2 = ckc
        Return True
    End Function
    '****************************************************************************
    ' 暗号化する関数
    '****************************************************************************
    Public Function EncryptAes( _
    ByVal toEncrypt As String, ByVal key As String) As String
        '文字列をバイト型配列に変換する
        Dim toEncryptArray() As Byte = _
            System.Text.Encoding.UTF8.GetBytes(toEncrypt)

        'RijndaelManagedオブジェクトを作成
        Dim rDel As New System.Security.Cryptography.RijndaelManaged()
        'キーと初期化ベクタから共通鍵を生成する
        Dim aesKey() As Byte = {0}
        Dim IV() As Byte = {0}
        ' Key and IV both come from the password via DeriveKeyAndIv at RijndaelManaged's default
        ' sizes, a 256-bit key and a 128-bit block. The same password always gives the same pair,
        ' which lets DecryptAes reverse the output. The one-byte arrays are replaced through
        ' ByRef.
        Call DeriveKeyAndIv(key, rDel.KeySize, aesKey, rDel.BlockSize, IV)

        rDel.Key = aesKey
        rDel.IV = IV

        '対称暗号化オブジェクトの作成
        Dim encryptor As System.Security.Cryptography.ICryptoTransform = _
            rDel.CreateEncryptor()

        ' The whole buffer is encrypted in one call with the default CBC mode and PKCS7 padding.
        ' Output length is the input rounded up to the next multiple of 16, so a 16-byte input
        ' gives 32 bytes.
        Dim output() As Byte = _
            encryptor.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length)

        encryptor.Dispose()

        ' Base64 turns the ciphertext into text that can be stored or written as a string.
        Return System.Convert.ToBase64String(output)
    End Function

    '****************************************************************************
    ' 復号化する関数
    '****************************************************************************
    Public Function DecryptAes( _
        ByVal Data As String, ByVal key As String) As String
        '文字列をバイト型配列に変換する
        Dim toDecryptArray() As Byte = System.Convert.FromBase64String(Data)

        'RijndaelManagedオブジェクトを作成
        Dim rDel As New System.Security.Cryptography.RijndaelManaged()
        'キーと初期化ベクタから共通鍵を生成する
        Dim aesKey() As Byte = {0}
        Dim IV() As Byte = {0}
        ' Decryption must use the same password as EncryptAes. Because derivation is
        ' deterministic, key and IV then match.
        Call DeriveKeyAndIv(key, rDel.KeySize, aesKey, rDel.BlockSize, IV)

        rDel.Key = aesKey
        rDel.IV = IV

        ' 対称暗号化オブジェクトの作成
        Dim decryptor As System.Security.Cryptography.ICryptoTransform = _
            rDel.CreateDecryptor()

        Dim output() As Byte
        Try
            ' A wrong password or corrupt data makes TransformFinalBlock throw. Invalid Base64 in
            ' Data already throws at FromBase64String, outside this Try.
            output = decryptor.TransformFinalBlock( _
            toDecryptArray, 0, toDecryptArray.Length)
        Catch ex As Exception
            ' After logging, this fixed byte sequence becomes the returned text, so callers get a
            ' string instead of an exception.
            output = {&H45, &H72, &H72, &H6F, &H72}
            Dim msg As String = "Error code =90 "
            Dim msg2 As String = ex.ToString()
            WriteLog(msg, msg2)

        End Try
        decryptor.Dispose()

        Return System.Text.Encoding.UTF8.GetString(output)
    End Function

    ''' <summary>
    ''' 入力された文字列から、初期化ベクタと共通キーを作成する
    ''' </summary>
    ''' <param name="password">キーになる文字列</param>
    '''<param name="keySize">作成するキーのサイズ(ビット単位)</param>
    ''' <param name="Key">キー</param>
    '''<param name="blockSize">初期ベクタのサイズ(ビット単位)</param>
    '''<param name="IV">初期ベクタ</param>

    Public Sub DeriveKeyAndIv(ByVal password As String, ByVal keySize As Integer, ByRef Key() As Byte, ByVal blockSize As Integer, ByRef IV() As Byte)
        'パスワードをもとに共通鍵を暗号学的に生成する
        Dim saltValue() As Byte = System.Text.Encoding.UTF8.GetBytes("Copyright 2014 evreTra.")
        ' Uses PBKDF2 through Rfc2898DeriveBytes with a constant salt. The output therefore
        ' depends only on the password.
        Dim deriveBytes As _
            New System.Security.Cryptography.Rfc2898DeriveBytes(password, saltValue)

        deriveBytes.IterationCount = 1000
        ' Successive GetBytes calls continue one stream, so the IV is the bytes after the key: 32
        ' and then 16 bytes at the default sizes. Swapping the calls would change both values and
        ' break data encrypted earlier.
        Key = deriveBytes.GetBytes(keySize \ 8)
        IV = deriveBytes.GetBytes(blockSize \ 8)

    End Sub
    '###################################################################
    '  License Key 入力フォームライセンス管理関数群
    '###################################################################
    '　認証クラス
    '###################################################################

    Public Function RequestRemoteCheck(ByVal mid As String, ByVal skey As String) As String

        MsgBox("LicenseCheck サブルーチンが呼ばれました。")
        ' The query holds the ID and its lowercase MD5 hex. The function returns True converted to
        ' text whatever the reply, because the empty Catch discards download failures.
        Dim byteValue As [Byte]() = System.Text.Encoding.UTF8.GetBytes(mid)
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim havalue As [Byte]() = md5.ComputeHash(byteValue)
        Dim havalue2 As New System.Text.StringBuilder()
        For Each bt As Byte In havalue
            havalue2.Append(bt.ToString("x2"))
        Next
        Dim url As String
        url = My.Settings.Url
        url = url + "key=" + mid
        url = url + "&env=" + havalue2.ToString()
        Dim crl As New WebDownloader

        Try
            Dim data As Byte() = crl.DownloadData(url)
            Dim dataString As String = System.Text.Encoding.UTF8.GetString(data)
            dataString = dataString.Replace("<HTML><BODY>", "")
            dataString = dataString.Replace("</BODY></HTML>", "")
            Dim sp() As String = Split(dataString, "%%%", -1, CompareMethod.Text)

        Catch
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Lowercase 32-character MD5 hex of the UTF-8 bytes. RegisterLicenseKey passes lkey + mid,
    ''' which is the same digest IsLicenseValid computes from Licensekey and the machine ID.
    ''' </summary>
    Public Function ComputeMd5Hex(ByVal mid As String) As String
        Dim byteValue As [Byte]() = System.Text.Encoding.UTF8.GetBytes(mid)
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim havalue As [Byte]() = md5.ComputeHash(byteValue)
        Dim havalue2 As New System.Text.StringBuilder()
        For Each bt As Byte In havalue
            havalue2.Append(bt.ToString("x2"))
        Next
        Return havalue2.ToString()
    End Function

    ''' <summary>
    ''' Sum of the UTF-8 bytes mod 256, in the range 0–255. For example, "AB" gives 65 + 66 = 131,
    ''' and an empty string gives 0.
    ''' </summary>
    Public Function ComputeChecksum(ByVal mid As String) As Integer
        Dim acdat As [Byte]() = System.Text.Encoding.UTF8.GetBytes(mid)
        Dim acsum As Integer = 0
        For cnt As Integer = 0 To acdat.Length - 1 Step 1
            acsum += acdat(cnt)
        Next
        acsum = acsum Mod 256
        Return acsum

    End Function

    Public Function RegisterLicenseKey(ByVal lkey As Object) As Boolean

        ' lkey is an Object, so the comparison and Replace bind late. Nothing compares equal to ""
        ' and is rejected here.
        If lkey = "" Then
            MsgBox("ライセンスキーが指定されていません。")
            Return False
        End If

        lkey = lkey.Replace("-", "")

        ' After dashes are removed exactly 20 characters must remain; "AAAAA-BBBBB-CCCCC-DDDDD"
        ' passes.
        If lkey.Length <> 20 Then
            MsgBox("ライセンスキーの長さが間違っています ")
            Return False
        End If
        Dim mid As String = GetWindowsProductId()

        If AuthorizeLicenseKey(lkey, mid) = True Then
            ' Stores both checksums as colors whose blue channel carries the 0–255 value that
            ' IsLicenseValid reads back.
            My.Settings.F5forecolor = System.Drawing.Color.FromArgb(ComputeChecksum(lkey))
            My.Settings.F6forecolor = System.Drawing.Color.FromArgb(ComputeChecksum(ComputeMd5Hex(lkey + mid)))
            ' alreadyLi decides whether CheckLastAccess looks for notices.
            alreadyLi = True
            AppState.LicenseKey = lkey
            MsgBox("ライセンスキーの登録が正しく完了しました。")
            Return True
        Else
            alreadyLi = False
            Return False
        End If
    End Function


    ''' <summary>
    ''' Registers the key with the certify CGI. It refreshes the base URL first, then sends key,
    ''' machine ID, OS version, program version and, on 64-bit systems, p6=1. A good reply
    ''' "%%START%%auth&amp;installdate&amp;installkey%%END%%" stores four license values in the
    ''' registry. It then writes an encrypted dump of the key and system details to
    ''' aucImageLicense.txt in the documents folder. Failures show a message, log it and return
    ''' False.
    ''' </summary>
    Public Function AuthorizeLicenseKey(ByVal lkey As String, ByVal mid As String) As Boolean

        Dim check_encryptionKey As String = "YOUR_APP_KEY"
        Dim mbk As String = "YOUR_ENCRYPTION_KEY"
        Dim ablekey As String = EncryptAes(mid, mbk)
        Dim OS As System.OperatingSystem = System.Environment.OSVersion
        Dim olen As String = OS.Version.Major.ToString() + "." + OS.Version.Minor.ToString()
        Call UpdateUrlFromServer()
        ' ホスト名を変更
        Dim HTMLText As String = My.Settings.Url
        HTMLText += "/cgi/certify.cgi"
        ' CGIのURLと、渡すパラメータを元にURLを作成。
        HTMLText += "?p0=" & CStr(check_encryptionKey) & "&p1=Regist" _
               & "&p2=" & CStr(lkey) & "&p3=" & CStr(mid)
        HTMLText += "&p4=" + olen + "&p5=V01-L01"
        If AppState.Is64BitOs Then
            HTMLText += "&p6=1"
        End If
        ' WebDownloaderクラス作成
        Dim crl As New WebDownloader

        Try
            ' WebDownloaderクラスを使って、HTMLを取得。
            Dim HTMLData As Byte() = crl.DownloadData(HTMLText)
            ' strに取得できたHTMLが入ってくる。
            Dim str As String = System.Text.Encoding.UTF8.GetString(HTMLData)
            ' Errorチェック %%START%%がなければエラーの可能性が高い
            Dim error1 As Integer
            Dim error2 As Integer

            error1 = str.IndexOf("%%START%%")
            error2 = str.IndexOf("%%END%%")
            ' The "+ 14" test makes the payload longer than five characters, so the Substring(0,
            ' 5) check below has room.
            If error1 > 0 And error2 > 0 And error1 + 14 < error2 Then
                str = str.Substring(error1 + 9, error2 - error1 - 9)
                If str.Substring(0, 5) = "Error" Then
                    ' A reply starting with "Error" has a two-character code right after it, shown
                    ' as Error01(code).
                    Dim ek As String = str.Substring(5, 2)
                    Dim mbuf As String = "Error01(" + ek + ") : 認証に失敗しました。ライセンスキーが正しいことを確認して下さい。"
                    WriteLog(mbuf, str)
                    MsgBox("Error01(" + ek + ") : 認証に失敗しました。ライセンスキーが正しいことを確認して下さい。")
                    Return False
                End If
            Else
                Dim mbuf As String = "Error02 : 認証サーバエラー。サーバでシステムエラーが発生しました。開発元にお問い合わせ下さい。"
                WriteLog(mbuf, str)
                MsgBox("Error02 : 認証サーバエラー。サーバでシステムエラーが発生しました。開発元にお問い合わせ下さい。")
                Return False
            End If
            ' Only fields 0–2 are read. Fewer fields raise IndexOutOfRange, which ends in the
            ' Error06 handler.
            Dim pramsp = str.Split("&")
            Dim authoricationkey As String = pramsp(0)
            Dim idate As String = pramsp(1)
            Dim Hmac As String = pramsp(2)
            Dim ukey As Microsoft.Win32.RegistryKey

            ukey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\EvreTra\aucimage")
            ' Two padding characters are added before decoding, so field 0 must be Base64 whose
            ' length plus two is a multiple of four. For example, a 16-byte value sent as 22
            ' characters becomes 32 hex characters.
            Dim a1 As String = ConvertBase64ToHex(authoricationkey + "==")

            ukey.SetValue("Licensekey", lkey)
            ukey.SetValue("Authorizationykey", a1)
            ukey.SetValue("Installdate", idate)
            ukey.SetValue("Installkey", Hmac)
            ukey.Close()
            ' The file starts with the license key, then 32 random hex characters, then the
            ' install key, followed by the Base64 ciphertext.
            Dim HKL As String = lkey + GenerateRandomHex(32) + Hmac
            Dim Rep As String = ""
            Dim Rep2 As String = ""
            Dim Rep5 As String = ""

            Dim atukey As Microsoft.Win32.RegistryKey
            atukey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\EvreTra\aucimage")
            Dim key_name As String
            ' Each value of the key becomes one "name= TYPE : value" line.
            For Each key_name In atukey.GetValueNames()
                Select Case atukey.GetValueKind(key_name)

                    Case Microsoft.Win32.RegistryValueKind.DWord
                        Rep = Rep + key_name + "="
                        Rep += " REG_DWORD : "
                        Rep += atukey.GetValue(key_name).ToString() + vbCrLf
                    Case Microsoft.Win32.RegistryValueKind.String
                        Rep = Rep + key_name + "="
                        Rep += " REG_SZ : "
                        Rep += atukey.GetValue(key_name) + vbCrLf
                    Case Else
                        Rep = Rep + key_name + "="
                        Rep += " FUMEI : "
                        Rep += atukey.GetValue(key_name).ToString() + vbCrLf
                End Select
            Next
            Dim f5fc As System.Drawing.Color = My.Settings.F5forecolor
            Dim f6fc As System.Drawing.Color = My.Settings.F6forecolor
            Rep2 += "F5fore= " & f5fc.B.ToString() & vbCrLf
            Rep2 += "F6fore= " & f6fc.B.ToString() & vbCrLf
            Rep5 += "OS_Ver= " & olen & vbCrLf
            If System.Environment.Is64BitOperatingSystem Then
                Dim obit As String = "64bit"
                Rep5 += "OSmode= " & obit & vbCrLf
            Else
                Dim obit As String = "32bit"
                Rep5 += "OSmode= " & obit & vbCrLf
            End If
            Rep5 += "Machine_id= " & mid & vbCrLf
            Rep5 += "AppliVer= V01-L01" & vbCrLf
            Rep5 += "LisenceKey= " & lkey & vbCrLf
            Dim rep3 As String = Rep & vbCrLf & Rep2 & vbCrLf & Rep5
            Dim rep4 As String = "copyrightaucimageDump.txt"
            ' The dump is encrypted under a fixed password, so DecryptAes with that password reads
            ' it back.
            Dim rep34 As String = EncryptAes(rep3, rep4)
            rep34 = HKL + rep34
            Dim result As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            Dim syuturyoku As String = result + "\aucImageLicense.txt"

            ' The file is overwritten (append False) after a warning. Its content is hex and
            ' Base64 only, so the Shift_JIS encoding does not alter it.
            If System.IO.File.Exists(syuturyoku) Then
                MsgBox("aucImageLicense.txt ファイルは上書きされます。" & vbCrLf & "現在、他のプログラムで、このファイルを使用していないことを確認して下さい。")
            End If
            Try
                Dim sw As New System.IO.StreamWriter(syuturyoku, _
                    False, _
                    System.Text.Encoding.GetEncoding("shift_jis"))
                sw.Write(rep34)
                sw.Close()
            Catch
                MsgBox("新しいaucImageLicense.txtファイルが作成できませんでした。認証はできています。")

            End Try
            My.Settings.Licensefilepath = syuturyoku
            My.Forms.SetupForm.TextBox_LicensePath.Text = syuturyoku

            Return True

        Catch ex As Net.WebException

            ' No Response object means no HTTP reply. A 503 status and other statuses get their
            ' own messages, and every branch returns False.
            If ex.Response Is Nothing Then
                MsgBox("Error03 : 認証に失敗しました。ネットワークが接続されていることを確認して下さい。")
                Dim mbuf As String = "Error03 : 認証に失敗しました。ネットワークが接続されていることを確認して下さい。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return False
            ElseIf (CType(ex.Response, Net.HttpWebResponse).StatusCode = Net.HttpStatusCode.ServiceUnavailable) Then
                MsgBox("Error04 : 認証に失敗しました。認証サーバが一時的にサービス停止しています。時間をおいて再試行して下さい。")
                Dim mbuf As String = "Error04 : 認証に失敗しました。認証サーバが一時的にサービス停止しています。時間をおいて再試行して下さい。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return False
            Else
                MsgBox("Error05 : 認証に失敗しました。ネットワークで不明なエラーが発生しました。")
                Dim mbuf As String = "Error05 : 認証に失敗しました。ネットワークで不明なエラーが発生しました。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return False
            End If
        Catch ex As Exception
            MsgBox("Error06 : 認証処理で不明なエラーが発生しました。")
            Dim mbuf As String = "Error06 : 認証処理で不明なエラーが発生しました。"
            Dim mbuf2 As String = ex.ToString()
            WriteLog(mbuf, mbuf2)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Decodes Base64 and writes two lowercase hex digits per byte, so 16 bytes become 32
    ''' characters. Invalid Base64 throws FormatException to the caller.
    ''' </summary>
    Public Function ConvertBase64ToHex(ByVal hkey As String) As String

        Dim a2 As [Byte]() = System.Convert.FromBase64String(hkey)
        Dim a3 As New System.Text.StringBuilder()

        Dim f22 As [Byte]
        For Each f22 In a2
            a3.Append(f22.ToString("x2"))
        Next
        Dim akey As String = a3.ToString
        Return akey

    End Function

    ''' <summary>
    ''' Gives the same lowercase 32-character hex as ComputeMd5Hex. The ByRef argument is not
    ''' changed.
    ''' </summary>
    Public Function HashStringMd5(ByRef value As String) As String

        Dim byteValue As [Byte]() = System.Text.Encoding.UTF8.GetBytes(value)
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim havalue As [Byte]() = md5.ComputeHash(byteValue)
        Dim havalue2 As New System.Text.StringBuilder()
        For Each bt As Byte In havalue
            havalue2.Append(bt.ToString("x2"))
        Next
        md5.Clear()

        Return havalue2.ToString()

    End Function

    Public Sub ShowSettingsForm()
        Dim dlg As New EighthForm
        ' The dialog sits 30 pixels right of and below SetupForm's top-left corner, and ShowDialog
        ' blocks until it closes.
        dlg.Top = My.Forms.SetupForm.Location.Y + 30
        dlg.Left = My.Forms.SetupForm.Location.X + 30
        dlg.ShowDialog()
    End Sub

    Public Function GenerateRandomHex(ByRef length As Integer) As String
        Dim rtstr As String
        Dim rnd As New System.Random()
        ' The bound 32 gives 33 bytes, indices 0–32.
        Dim rbytes(32) As Byte
        rnd.NextBytes(rbytes)
        rtstr = ""
        ' Encodes the first length / 2 bytes: length 32 uses bytes 0–15 for 32 characters. An odd
        ' length such as 5 runs i from 0 to 1.5, giving 4 characters and the SYS Error message. A
        ' length of 68 or more indexes past the array and throws.
        For i As Double = 0 To length / 2 - 1
            rtstr = rtstr & rbytes(CInt(i)).ToString("x2")
        Next
        If rtstr.Length <> length Then
            MsgBox("SYS Error")
        End If
        Return rtstr
    End Function

    Public Function UpdateUrlFromServer() As Boolean
        Dim newurl As String
        Dim crl As New WebDownloader
        Try
            ' Fetches a new base URL between the markers. FetchServerDate and AuthorizeLicenseKey
            ' build their requests from My.Settings.Url. Every failure returns False and keeps the
            ' old URL, and Finally disposes the downloader on every path.
            Dim data As Byte() = crl.DownloadData("http://service.example/cgi/geturl.cgi")
            Dim str As String = System.Text.Encoding.UTF8.GetString(data)
            Dim error1 As Integer = str.IndexOf("%%START%%")
            Dim error2 As Integer = str.IndexOf("%%END%%")
            If error1 > 0 And error2 > 0 And error1 + 14 < error2 Then
                newurl = str.Substring(error1 + 9, error2 - error1 - 9)
            Else
                Return False
            End If
        Catch ex As Net.WebException
            If ex.Response Is Nothing Then
                MsgBox("Error07 : 認証に失敗しました。ネットワークが接続されていることを確認して下さい。")
                Dim mbuf As String = "Error07 : 認証に失敗しました。ネットワークが接続されていることを確認して下さい。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return False
            ElseIf (CType(ex.Response, Net.HttpWebResponse).StatusCode = Net.HttpStatusCode.ServiceUnavailable) Then
                MsgBox("Error08 : 認証に失敗しました。認証サーバが一時的にサービス停止しています。時間をおいて再試行して下さい。")
                Dim mbuf As String = "Error08 : 認証に失敗しました。認証サーバが一時的にサービス停止しています。時間をおいて再試行して下さい。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return False
            Else
                MsgBox("Error09 : 認証に失敗しました。ネットワークで不明なエラーが発生しました。")
                Dim mbuf As String = "Error09 : 認証に失敗しました。ネットワークで不明なエラーが発生しました。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return False
            End If
        Catch ex As Exception
            MsgBox("Error10 : 認証処理で不明なエラーが発生しました。")
            Dim mbuf As String = "Error10 : 認証処理で不明なエラーが発生しました。"
            Dim mbuf2 As String = ex.ToString()
            WriteLog(mbuf, mbuf2)
            Return False
        Finally
            crl.Dispose()
        End Try
        ' Reached only after newurl was assigned, because every other path returns inside Try or
        ' Catch.
        My.Settings.Url = newurl
        Dim msg As String = "Info01 : Https URLが変更されました。"
        Dim msg2 As String = "newurl"
        WriteLog(msg, msg2)
        Return True
    End Function

    ''' <summary>
    ''' Shows a server notice when a licensed user comes back after more than 15 days. Unlicensed
    ''' runs only record today. A run on the same day returns early. Example: a last access 20 days
    ''' ago exceeds the limit and fetches notices since that date, while exactly 15 days does not.
    ''' An unparsable stored date is logged and swallowed without updating the date.
    ''' </summary>
    Public Sub CheckLastAccess()
        Try
            Dim today As DateTime = DateTime.Today
            Dim lastdate As String
            Dim todaystr As String = today.ToShortDateString()
            If Not alreadyLi Then
                My.Settings.LastAccessDate = todaystr
                Return
            End If
            lastdate = My.Settings.LastAccessDate
            Dim lastdat As DateTime = DateTime.Parse(lastdate)
            Dim span As TimeSpan = today.Subtract(lastdat)
            If TimeSpan.Equals(span, New TimeSpan(0)) Then
                Return
            End If
            Dim limit As TimeSpan = TimeSpan.FromDays(15)
            If TimeSpan.Compare(span, limit) > 0 Then
                Dim msg As String = GetNoticeMessage(lastdate)
                If msg <> "" Then
                    ShowNoticeMessage(msg)
                End If
            End If
            My.Settings.LastAccessDate = todaystr
        Catch ex As Exception
            Dim mbuf As String = "SysError76 : MSG処理で不明なシステムエラーが発生しました。"
            Dim mbuf2 As String = ex.ToString()
            WriteLog(mbuf, mbuf2)
        End Try
    End Sub

    Public Function GetNoticeMessage(ByRef lastdate As String) As Object
        Dim msg As String
        Dim url As String
        Dim crl As New WebDownloader
        url = "http://service.example/cgi/getmsg.cgi"
        ' lastdate is sent unchanged as the p0 parameter.
        url = url + "?p0=" + lastdate
        Try
            Dim data As Byte() = crl.DownloadData(url)
            Dim str As String = System.Text.Encoding.UTF8.GetString(data)
            Dim error1 As Integer = str.IndexOf("%%START%%")
            Dim error2 As Integer = str.IndexOf("%%END%%")
            ' Missing or too-close markers and every failure return "". CheckLastAccess shows a
            ' message only when it is not empty.
            If error1 > 0 And error2 > 0 And error1 + 14 < error2 Then
                msg = str.Substring(error1 + 9, error2 - error1 - 9)
                Return msg
            End If
            Return ""
        Catch ex As Net.WebException
            If ex.Response Is Nothing Then
                Dim mbuf As String = "SysError71 : MSG処理に失敗しました。ネットワークが接続されていません。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return ""
            ElseIf (CType(ex.Response, Net.HttpWebResponse).StatusCode = Net.HttpStatusCode.ServiceUnavailable) Then
                Dim mbuf As String = "SysError70 : MSG処理に失敗しました。認証サーバが応答しません。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return ""
            Else
                Dim mbuf As String = "SysError77 : MSG処理に失敗しました。不明なネットワークエラーです。"
                Dim mbuf2 As String = ex.ToString()
                WriteLog(mbuf, mbuf2)
                Return ""
            End If
        Catch ex As Exception
            Dim mbuf As String = "SysError72 : MSG処理で不明なエラーが発生しました。"
            Dim mbuf2 As String = ex.ToString()
            WriteLog(mbuf, mbuf2)
            Return ""
        Finally
            crl.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Accepts 2 to 1000 characters. Substring(1, Length - 2) drops the first and last characters,
    ''' so "XHello$$World!" becomes "Hello", a line break, then "World". Tabs become full-width
    ''' spaces before the fixed preface is added.
    ''' </summary>
    Public Sub ShowNoticeMessage(ByRef msg As String)
        Dim body As String
        Dim head As String
        If msg.Length > 1000 Then
            Dim mbuf As String = "SysError73 : MSG長が異常です。"
            ' Text over 1000 characters is rejected, and only its first 999 are logged.
            Dim mbuf2 As String = msg.Substring(0, 999)
            WriteLog(mbuf, mbuf2)
            Return
        End If
        If msg.Length - 2 < 0 Then
            Dim mbuf As String = "SysError74 : MSG長が異常です。"
            WriteLog(mbuf, msg)
            Return
        End If
        Try
            head = msg.Substring(0, 1)
            body = msg.Substring(1, msg.Length - 2)
            body = body.Replace("$$", vbCrLf)
            body = body.Replace(vbTab, "　")
            body = vbCrLf & "最近の重要なお知らせです。" & vbCrLf & "詳細はホームページ(http://service.example)をご参照下さい。" & vbCrLf & body
            MessageBox.Show(body, "お知らせ", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch
            Dim mbuf As String = "SysError75 : MSG処理で不明なエラーが発生しました。"
            WriteLog(mbuf, msg)
        End Try
    End Sub

    Public Sub WriteLog(ByRef msg As String, ByRef msg2 As String)
        Try
            Dim dt As DateTime = DateTime.Now
            ' msg and msg2 are joined with no separator after the local time. Any exception is
            ' swallowed, so callers never see a logging failure.
            My.Application.Log.WriteEntry(dt.ToString() & " " & msg & msg2)
            ' Mono keeps the entry in the writer's buffer and does not write it out at exit.
            My.Application.Log.DefaultFileLogWriter.Flush()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CheckLogFileSize()
        Dim finfo As System.IO.FileInfo
        Dim fsize As Long
        ' Warns when the default log file grows beyond 5,000,000 bytes. Nothing is deleted.
        ' FileInfo.Length throws FileNotFoundException if the log file does not exist, and this
        ' method does not catch it.
        Dim logpath As String = My.Application.Log.DefaultFileLogWriter.FullLogFileName
        finfo = New System.IO.FileInfo(logpath)
        fsize = finfo.Length
        If fsize > 5000000 Then
            Dim result As DialogResult = MessageBox.Show("Info01 : LOGファイルが満杯になっています。LOGファイルを削除して下さい。" & vbCrLf & "　　　　　詳細はホームページを参照して下さい。", " 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End If
    End Sub

    Public Function GetWindowsVersion() As String
        Dim major As String
        Dim ver As String
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion", False)
        ' The DWORD values CurrentMajorVersionNumber and CurrentMinorVersionNumber are used when
        ' present. Otherwise the method falls back to the CurrentVersion string. FetchServerDate
        ' sends this result as p1 and hashes it into p0.
        major = regkey.GetValue("CurrentMajorVersionNumber", "").ToString()
        If major <> "" Then
            Dim minor As String = regkey.GetValue("CurrentMinorVersionNumber", "").ToString()
            ver = major & "." & minor
        Else
            ver = CStr(regkey.GetValue("CurrentVersion", ""))
        End If
        Return ver
    End Function

    Public Function GetWindowsProductId() As String
        Dim keypath As String
        Dim rtstr As String
        Dim is64 As Boolean
        Dim productid As String
        productid = ""
        keypath = "SOFTWARE\Microsoft\Windows NT\CurrentVersion"
        is64 = System.Environment.Is64BitOperatingSystem
        If is64 Then
            ' The 64-bit registry view is opened explicitly, so a 32-bit process on a 64-bit OS is
            ' not redirected and reads the same ProductId.
            Dim basekey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)
            Dim subkey As Microsoft.Win32.RegistryKey = basekey.OpenSubKey(keypath)
            productid = CStr(subkey.GetValue("ProductId", ""))
            subkey.Close()
        Else
            Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keypath, False)
            productid = CStr(regkey.GetValue("ProductID"))
            regkey.Close()
        End If
        ' An empty result is returned unhashed so callers can test for "". In the 32-bit branch,
        ' CStr of a missing value also gives "".
        If productid = "" Then
            MsgBox("Error16 : 認証処理で、OSの識別情報が取得できなかったため、認証ができませんでした。")
            Dim osmode As String = "32bit OS"
            If is64 Then
                osmode = "64bit OS"
            End If
            Dim mbuf As String = "Error16 : レジストリアクセスのエラー(ProductidがNull)"
            WriteLog(mbuf, osmode)
            Return productid
        End If
        rtstr = HashStringMd5(productid)
        ' Keeps characters 8–27 of the 32-character MD5 hex as a 20-character machine ID. This
        ' value, not the raw product ID, is what gets sent and combined with license keys.
        rtstr = rtstr.Substring(8, 20)
        Return rtstr
    End Function

End Module
End Namespace
