''' <summary>
''' Provides folder helpers and a key check built on My.Settings.RegKey. text_out turns the key into
''' bits with oct_to_bool, requires AddKey's three chosen bits to be zero, strips them with
''' clear_key, and compares the XOR-decoded rest with a number that MashineSerialNumber derives from
''' the host name. data_demo combines that result with a 30-day window anchored by d_r and a saved
''' flag that keeps the window closed once it has passed.
''' </summary>
Module WorkFunctions
    Public Declare Sub SHChangeNotify Lib "shell32.dll" Alias "SHChangeNotify" (ByVal wEventId As Integer, ByVal uFlags As Integer, ByVal dwItem1 As Integer, ByVal dwItem2 As Integer)

    Public Sub Main()

    End Sub
    Public Function getPathToAppData() As String

        Dim PathTo As String = String.Format("{0}\{1}", System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), "SoftKuB")

        CreateFolderIfNotExist(PathTo)

        Return PathTo

    End Function
    Public Sub CreateFolderIfNotExist(ByVal Path As String)
        If Not IO.Directory.Exists(Path) Then
            IO.Directory.CreateDirectory(Path)
        End If
    End Sub
    Public Function getPathToMyDocuments() As String
        Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
    End Function


    ''' <summary>
    ''' The result depends only on the host name: its last two characters plus an appended Chr(0)
    ''' become three-digit character codes, so host PC1 gives 067049000, cut to eight digits as
    ''' 67049000.
    ''' </summary>
    Public Function MashineSerialNumber(ByVal strDrive As String) As Long

        Try
            Dim i As Integer
            Dim strChar As String
            Dim strNumPart As String
            Dim strSerial As String
            Dim strNum As String
            Dim lngReturn As Long
            Dim UserName As String = System.Net.Dns.GetHostName().ToString
            strSerial = ""
            UserName = UserName.ToUpper & Chr(0)
            strNum = Right("MEG" + Trim(UserName), 3)
            For i = 1 To Len(strNum)
                strChar = Mid(strNum, i, 1)
                strNumPart = Right("000" & Trim$(Str$(Asc(strChar))), 3)
                strSerial = strSerial & Trim$(strNumPart)
            Next
            strSerial = Right("00000000" & strSerial, 8)
            lngReturn = Val(strSerial)
            Return lngReturn
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
            Return -1
        End Try
    End Function

    Public Function text_out() As Boolean
        Dim in_val As String
        Dim key As Byte
        Dim in_word As Long
        Dim out_word As Long
        Dim in_text As String
        text_out = False
        ' Only keys whose bits 3, 5 and 7 are all zero are checked further.
        If AddKey() = 0 Then
            in_val = clear_key()
            ' The first decimal digit picks the XOR constant; any other digit leaves out_word at
            ' zero, which fails below.
            key = Val(Left(in_val, 1))
            in_word = Val(Mid(in_val, 2))
            If key = 1 Then out_word = in_word Xor 3452971
            If key = 2 Then out_word = in_word Xor 3376542
            If key = 3 Then out_word = in_word Xor 1298472
            If key = 4 Then out_word = in_word Xor 9087321
            If key = 5 Then out_word = in_word Xor 9845023
            If key = 6 Then out_word = in_word Xor 3213453
            If key = 7 Then out_word = in_word Xor 9823569
            in_text = Trim(Str(Math.Abs(MashineSerialNumber("c:\"))))
            ' Only the first seven digits count, so 67049000 is compared as 6704900.
            in_text = Left(in_text, 7)
            in_word = Val(in_text)
            If out_word = in_word AndAlso out_word <> 0 Then text_out = True
        End If
    End Function

    Public Function d_r() As Date
        Dim datedef As Double
        datedef = System.DateTime.Today.ToOADate
        ' A zero setting means no start date yet, so today is stored.
        If My.Settings.SkladGroup = 0 Then
            My.Settings.SkladGroup = datedef
            My.Settings.Save()
        Else
            datedef = My.Settings.SkladGroup
        End If
        ' The window ends 30 days after the stored start; data_demo fails only once today is
        ' later.
        Return System.DateTime.FromOADate(datedef + 30)
    End Function

    Public Function data_demo() As Boolean
        data_demo = True
        If text_out() Then
        ElseIf My.Settings.ChartAfter = True Then
            data_demo = False
        ElseIf System.DateTime.Today > d_r() Then
            My.Settings.ChartAfter = True : My.Settings.Save()
            data_demo = False
        End If
    End Function

    Public Function reg_key() As String
        Dim rg As String
        rg = My.Settings.RegKey
        Return rg
    End Function
    Public Function clear_key() As String
        Dim ret_key As String
        Dim pk As String
        ' Positions are removed from 7 down to 3 so each cut leaves earlier positions unshifted;
        ' these are the bits AddKey reads.
        pk = oct_to_bool(reg_key())
        pk = cut_str(pk, 7, 1)
        pk = cut_str(pk, 5, 1)
        pk = cut_str(pk, 3, 1)
        ret_key = bool_to_val(pk).ToString
        Return ret_key
    End Function

    Public Function AddKey() As Long
        Dim ck As String
        ck = ""
        Dim pk As String
        pk = ""
        pk = oct_to_bool(reg_key())
        ' Prepending in the order 7, 5, 3 yields the bits in order 3, 5, 7.
        ck = Mid(pk, 7, 1) & ck
        ck = Mid(pk, 5, 1) & ck
        ck = Mid(pk, 3, 1) & ck
        Return Int(bool_to_val(ck))
    End Function

    Public Function oct_to_bool(ByVal in_val As String) As String
        Dim out_val As String
        Dim bval As String
        Dim v As Long
        Dim ck As String
        out_val = ""
        in_val = Trim(in_val)
        For v = 1 To Len(in_val)
            ' Each octal digit becomes binary; digits after the first are padded to three bits, so
            ' 52 gives 101010, while a leading 0 adds nothing.
            bval = val_to_bool(Val(Mid(in_val, v, 1)))
            If v > 1 Then bval = Right$("000" & bval, 3)
            out_val = out_val & bval
        Next

        ck = Trim(out_val)
        Return ck
    End Function

    Public Function bool_to_val(ByVal in_bool As String) As Double
        Dim oct_out As String
        oct_out = bool_to_oct(in_bool)
        Return Val("&O" & oct_out)
    End Function

    Public Function bool_to_oct(ByVal in_bool As String) As String
        Dim out_oct As String
        Dim pv As Long
        Dim ck As Double
        out_oct = ""
        pv = Len(Trim(in_bool))
        ' ck is the fraction of len/3: about 0.33 with one bit left over, so two zeros are
        ' prepended, and about 0.67 with two, so one zero is.
        ck = pv / 3 - Int(pv / 3)
        If ck < 0.5 And ck > 0 Then
            in_bool = "00" & Trim(in_bool)
            ck = 0
        End If

        If ck > 0.5 And ck > 0 Then
            in_bool = "0" & Trim(in_bool)
            ck = 0
        End If

        pv = Len(Trim(in_bool))
        Dim v As Long
        ' Length is now a multiple of three, so each step converts one full triad to an octal
        ' digit.
        For v = 1 To pv - 2 Step 3
            out_oct = out_oct & bool_to_oct_triade(Mid(in_bool, v, 3))
        Next
        bool_to_oct = Trim(out_oct)
    End Function

    Public Function bool_to_oct_triade(ByVal in_bool As String) As String
        Dim out_bool As Long
        Dim z As Byte
        in_bool = Right$("000" & Trim(in_bool), 3)
        For z = 0 To 2
            Dim bv As Long
            ' Reading from the right, bits weigh 1, 2 and 4, so 101 gives 5.
            bv = Val(Mid(in_bool, 3 - z, 1))
            out_bool = out_bool + 2 ^ z * bv
        Next z
        Return (Trim(Str(out_bool)))
    End Function

    Public Function cut_str(ByVal in_str As String, ByVal pos As Long, ByVal len_cut As Long) As String
        Dim str2 As String
        ' Removes len_cut characters at the 1-based pos; cut_str("abcde", 3, 1) gives abde.
        str2 = Left(in_str, pos - 1) & Mid(in_str, pos + len_cut)
        Return str2
    End Function

    Public Function val_to_bool(ByVal in_val As Double) As String
        Dim out_val As String
        Dim int_val As Double
        Dim ost_val As Double
        Dim ck As Double
        out_val = ""
        int_val = in_val
        While int_val > 0
            ' An odd value leaves a nonzero fraction after halving, giving a 1 bit; bits are
            ' prepended so the highest ends first, and zero or negative input returns an empty
            ' string.
            ck = int_val / 2
            ost_val = ck - Int(ck)
            If ost_val > 0 Then
                out_val = "1" & out_val
            Else
                out_val = "0" & out_val
            End If
            int_val = Int(ck)
        End While
        Return Trim(out_val)
    End Function
End Module
