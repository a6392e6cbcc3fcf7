' Drives a late-bound COM print component created from the ProgID "DENPRINT.DENPRIN" and releases
' it after every use. getpapersize asks the component for a paper size number for a printer and
' port. f_get_print_exe blanks missing text fields and reads the margins, paper size and printer
' for a slip type from m_dentype. It reads company details through c_company, formats dates and
' postal codes, then calls DenpyoPrint with an argument layout chosen by slip type and the
' hasovisi flag. Each created COM object goes to MRComObject in a Finally block, so the component
' is freed even when a call throws.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Module DenPrint
	
	'用紙サイズＮｏ取得
	Public Function getpapersize(ByVal printername As String, ByVal printerport As String) As String
		Dim oObj As Object
		' The object is created before the Try, so if CreateObject fails there is nothing for the
		' Finally to release.
		oObj = CreateObject("DENPRINT.DENPRIN")
        Try
            ' The component's return value is handed back unchanged; the Finally releases the
            ' object whether or not this call throws.
            getpapersize = oObj.getpapersize(printername, printerport)
        Finally
            Call MRComObject(oObj)
        End Try
	End Function
	
	'COMｵﾌﾞｼﾞｪｸﾄ開放
	Public Sub MRComObject(ByRef objCom As Object)
        ' Releases the runtime wrapper of a COM object completely and clears the caller's
        ' variable; non-COM objects and Nothing are left alone.
        Dim ret As Integer
		Try
			If Not objCom Is Nothing Then
				If Marshal.IsComObject(objCom) Then
                    Do
                        ' ReleaseComObject returns the remaining reference count, so looping until
                        ' it reaches zero or below drops every reference this wrapper holds, not
                        ' just one.
                        ret = Marshal.ReleaseComObject(objCom)
                    Loop Until ret <= 0
				End If
			End If
        Catch
        Finally
            ' Because objCom is ByRef, the caller's variable becomes Nothing, so a second call on
            ' the same variable does nothing. Errors from the release are swallowed by the empty
            ' Catch.
            objCom = Nothing
        End Try
    End Sub

    '伝票出力
    Public Function f_get_print_exe(ByVal dentype As String, ByVal niuke As str_print, ByVal irai As str_print, ByVal syohin As str_syohin_print, ByVal maisu As Decimal, ByVal hasovisi As Boolean) As String
        Dim cGet As New GetDb
        ' Type "999" returns "ok" at once, without creating the COM object or querying the
        ' database.
        If dentype = "999" Then Return "ok"
        ' For String operands, "= Nothing" is also true for "", so each check turns both Nothing
        ' and empty into "" before the values reach the component.
        If niuke.zip = Nothing Then
            niuke.zip = ""
        End If
        If niuke.address1 = Nothing Then
            niuke.address1 = ""

        End If
        If niuke.address2 = Nothing Then
            niuke.address2 = ""
        End If
        If niuke.yagou = Nothing Then
            niuke.yagou = ""
        End If
        If niuke.tel = Nothing Then
            niuke.tel = ""
        End If
        If niuke.fax = Nothing Then
            niuke.fax = ""
        End If
        If niuke.name1 = Nothing Then
            niuke.name1 = ""
        End If
        If niuke.kana = Nothing Then
            niuke.kana = ""
        End If
        If niuke.id = Nothing Then
            niuke.id = ""
        End If
        ' irai_visble defaults to "0" rather than an empty string.
        If niuke.irai_visble = Nothing Then
            niuke.irai_visble = "0"
        End If


        If irai.zip = Nothing Then
            irai.zip = ""
        End If
        If irai.address1 = Nothing Then
            irai.address1 = ""
        End If
        If irai.address2 = Nothing Then
            irai.address2 = ""
        End If
        If irai.yagou = Nothing Then
            irai.yagou = ""
        End If
        If irai.tel = Nothing Then
            irai.tel = ""
        End If
        If irai.fax = Nothing Then
            irai.fax = ""
        End If
        If irai.name1 = Nothing Then
            irai.name1 = ""
        End If
        If irai.kana = Nothing Then
            irai.kana = ""
        End If
        If irai.id = Nothing Then
            irai.id = ""
        End If
        If irai.irai_visble = Nothing Then
            irai.irai_visble = "0"
        End If

        If syohin.hinmei = Nothing Then
            syohin.hinmei = ""
        End If
        If syohin.juryo = Nothing Then
            syohin.juryo = ""
        End If
        If syohin.memo = Nothing Then
            syohin.memo = ""
        End If

        If syohin.lcd = Nothing Then
            syohin.lcd = ""
        End If
        If syohin.rcd = Nothing Then
            syohin.rcd = ""
        End If
        If syohin.kikaku = Nothing Then
            syohin.kikaku = ""
        End If
        If syohin.tanka = Nothing Then
            syohin.tanka = ""
        End If
        If syohin.suryo = Nothing Then
            syohin.suryo = ""
        End If
        If syohin.hinmei2 = Nothing Then
            syohin.hinmei2 = ""
        End If

        If syohin.tanka2 = Nothing Then
            syohin.tanka2 = ""
        End If
        If syohin.suryo2 = Nothing Then
            syohin.suryo2 = ""
        End If
        If syohin.soryo = Nothing Then
            syohin.soryo = ""
        End If
        If syohin.denban = Nothing Then
            syohin.denban = ""
        End If

        ' A second-item quantity of "0" is sent as blank.
        If syohin.suryo2 = "0" Then
            syohin.suryo2 = ""
        End If


        Dim dentype2 As Short
        Dim ma, maa As Short
        Dim hpprint As String
        Dim oObj As Object
        Dim thep As Short

        oObj = CreateObject("DENPRINT.DENPRIN")
        Try
        ' CShort throws on non-numeric text. It also normalises the code, so "051" becomes 51 and
        ' the query below uses "51".
        dentype2 = CShort(dentype)

        Dim sqlstr As String = Nothing
        sqlstr = " SELECT left_margin, top_margin, papersizeno, default_printer " _
        & " FROM m_dentype " _
        & " WHERE dentype = '" & dentype2.ToString & "'"
        Dim ds As DataSet = cGet.GetDataSet(sqlstr, "m_dentype")
        ' With no matching master row the user is told and "NG" is returned. The early release
        ' sets oObj to Nothing, so the Finally's second release does nothing.
        If ds.Tables(0).Rows.Count <= 0 Then
            MessageBox.Show("該当の伝票が見つかりません。", "伝票設定")
            Call MRComObject(oObj)
            Return "NG"
        End If

        ' If several rows match, the last row's values win.
        For Each dr As DataRow In ds.Tables(0).Rows
            ' A DBNull column gives "" from ToString, which equals Nothing here, so null columns
            ' leave the variable at its default: 0 for the numbers, Nothing for the printer.
            If dr("left_margin").ToString <> Nothing Then
                ma = CShort(dr("left_margin").ToString)
            End If
            If dr("top_margin").ToString <> Nothing Then
                maa = CShort(dr("top_margin").ToString)
            End If
            If dr("papersizeno").ToString <> Nothing Then
                thep = CShort(dr("papersizeno").ToString)
            End If
            If dr("default_printer").ToString <> Nothing Then
                hpprint = dr("default_printer").ToString
            End If
        Next

        ' A paper size of 0 or an empty default printer (including a null column) stops printing
        ' with "NG".
        If thep = 0 Or hpprint = Nothing Or hpprint = "" Then
            MessageBox.Show("伝票設定マスタで用紙又はプリンタの選択を行ってください。", "確認")
            Call MRComObject(oObj)
            Return "NG"
        End If


        If ma = 0 Then
            ma = 0
        End If
        If maa = 0 Then
            maa = 0
        End If

        Dim s_company_name As String = Nothing
        Dim s_daihyo_name As String = Nothing
        Dim s_company_address1 As String = Nothing
        Dim s_company_address2 As String = Nothing
        Dim s_company_tel As String = Nothing
        Dim s_company_fax As String = Nothing
        Dim s_post_kozaname As String = Nothing
        Dim s_post_kozano As String = Nothing
        Dim c_company As New c_company
        ' If the company record cannot be loaded, printing stops with "NG".
        If c_company.SearchKey = False Then
            Call MRComObject(oObj)
            Return "NG"
        End If
        If c_company.company_name <> Nothing Then
            s_company_name = c_company.company_name
        Else
            s_company_name = ""
        End If
        If c_company.daihyo_name <> Nothing Then
            s_daihyo_name = c_company.daihyo_name
        Else
            s_daihyo_name = ""
        End If
        Dim s_company_zip As String
        If c_company.company_zip <> Nothing Then
            s_company_zip = c_company.company_zip
        Else
            s_company_zip = ""
        End If
        If c_company.company_add1 <> Nothing Then
            s_company_address1 = c_company.company_add1
        Else
            s_company_address1 = ""
        End If
        If c_company.company_add2 <> Nothing Then
            s_company_address2 = c_company.company_add2
        Else
            s_company_address2 = ""
        End If
        If c_company.company_tel <> Nothing Then
            s_company_tel = c_company.company_tel
        Else
            s_company_tel = ""
        End If
        If c_company.company_fax <> Nothing Then
            s_company_fax = c_company.company_fax
        Else
            s_company_fax = ""
        End If

        If c_company.post_kozaname <> Nothing Then
            s_post_kozaname = c_company.post_kozaname
        Else
            s_post_kozaname = ""
        End If

        If c_company.post_kozano <> Nothing Then
            s_post_kozano = c_company.post_kozano
        Else
            ' A missing postal account number becomes a run of spaces instead of an empty string.
            s_post_kozano = "             "
        End If

        ' The company's lcd and rcd always replace whatever values the caller passed in syohin.
        If c_company.lcd <> Nothing Then
            syohin.lcd = c_company.lcd
        Else
            syohin.lcd = ""
        End If
        If c_company.rcd <> Nothing Then
            syohin.rcd = c_company.rcd
        Else
            syohin.rcd = ""
        End If


        Dim s_kibo2, s_kibo3, s_kibo4 As String
        Dim s_haso2, s_haso3, s_haso4 As String
        ' A requested date of 1900/01/01 or the Date default counts as unset and prints as two
        ' spaces per part. Otherwise the year keeps its last two digits and month and day have no
        ' leading zero, so months 1 to 9 are a single character.
        If syohin.kibobi = Convert.ToDateTime("1900/01/01") Or syohin.kibobi = Nothing Then
            s_kibo2 = "  "
            s_kibo3 = "  "
            s_kibo4 = "  "
        Else
            s_kibo2 = VB.Right(VB.Year(syohin.kibobi.Date).ToString, 2)
            s_kibo3 = (VB.Month(syohin.kibobi.Date)).ToString
            s_kibo4 = (VB.Day(syohin.kibobi.Date)).ToString
        End If
        ' The ship date follows the same rules. Only its month and day are passed on, through
        ' yoteituki and yoteihi.
        If syohin.hasoubi = Convert.ToDateTime("1900/01/01") Or syohin.hasoubi = Nothing Then
            s_haso2 = "  "
            s_haso3 = "  "
            s_haso4 = "  "
        Else
            s_haso2 = VB.Right(VB.Year(syohin.hasoubi.Date).ToString, 2)
            s_haso3 = (VB.Month(syohin.hasoubi.Date)).ToString
            s_haso4 = (VB.Day(syohin.hasoubi.Date)).ToString
        End If

        Dim sirai_zip, sniuke_zip As String
        Dim zip_len, len_hiphen As Integer
        ' A postal code longer than three characters gets a hyphen after the third, so "1234567"
        ' becomes "123-4567". Codes of three characters or fewer pass through unchanged.
        If irai.zip <> "" Then
            zip_len = Len(irai.zip)
            If zip_len > 3 Then
                len_hiphen = zip_len - 3
                sirai_zip = Left(irai.zip, 3) & "-" & Mid(irai.zip, 4, zip_len - 3)
            Else
                sirai_zip = irai.zip
            End If
        Else
            sirai_zip = ""
        End If

        If niuke.zip <> "" Then
            zip_len = Len(niuke.zip)
            If zip_len > 3 Then
                len_hiphen = zip_len - 3
                sniuke_zip = Left(niuke.zip, 3) & "-" & Mid(niuke.zip, 4, zip_len - 3)
            Else
                sniuke_zip = niuke.zip
            End If
        Else
            sniuke_zip = ""
        End If

        ' The company postal code gets the same hyphenation. If it is empty it stays "".
        If s_company_zip <> "" Then
            zip_len = Len(s_company_zip)
            If zip_len > 3 Then
                len_hiphen = zip_len - 3
                s_company_zip = Left(s_company_zip, 3) & "-" & Mid(s_company_zip, 4, zip_len - 3)
            Else
                s_company_zip = s_company_zip
            End If
        End If

        '請求書以外
        If hasovisi = False Then
            Select Case dentype2
                ' For types 51 to 55 the consignee fills the first party slots, the item slots
                ' stay blank and only the unit price is sent. The "0" flag marks this path, and
                ' the company fields are blank.
                Case (51), (52), (53), (54), (55)
                    f_get_print_exe = oObj.DenpyoPrint(dentype2, hpprint, thep, maisu.ToString, ma, maa, niuke.id, niuke.name1, sniuke_zip, niuke.address1, niuke.address2, niuke.yagou, niuke.tel, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", syohin.tanka, "0", "", "", "", "", "")

                Case Else
                    ' These properties are set on the component before DenpyoPrint, so it has them
                    ' when it prints.
                    oObj.yoteituki = s_haso3
                    oObj.yoteihi = s_haso4
                    oObj.hin2 = syohin.hinmei2
                    oObj.kosu2 = syohin.suryo2
                    oObj.soryo = syohin.soryo
                    oObj.denban = syohin.denban
                    ' The requester fills the first party slots and the consignee the second.
                    ' Items, the requested date parts and codes follow.
                    f_get_print_exe = oObj.DenpyoPrint(dentype2, hpprint, thep, maisu.ToString, ma, maa, irai.id, irai.name1, sirai_zip, irai.address1, irai.address2, irai.yagou, irai.tel, niuke.id, niuke.name1, sniuke_zip, niuke.address1, niuke.address2, niuke.yagou, niuke.tel, syohin.memo, syohin.hinmei, syohin.suryo, syohin.juryo, s_kibo2, s_kibo3, s_kibo4, syohin.lcd, syohin.rcd, syohin.kikaku, syohin.tanka, "0", "", "", "", "", "")
            End Select
        Else

            Select Case dentype2
                Case (51)
                    ' Type 51 on this path sets the account number as a property first and passes
                    ' the account name in the company-name slot.
                    oObj.kouza = s_post_kozano

                    f_get_print_exe = oObj.DenpyoPrint(dentype2, hpprint, thep, maisu.ToString, ma, maa, niuke.id, niuke.name1, sniuke_zip, niuke.address1, niuke.address2, niuke.yagou, niuke.tel, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", syohin.tanka, "1", "", s_post_kozaname, "", "", "")

                Case (52), (53), (54), (55)
                    ' Both company address lines are joined with no separator before they are
                    ' passed.
                    f_get_print_exe = oObj.DenpyoPrint(dentype2, hpprint, thep, maisu.ToString, ma, maa, niuke.id, niuke.name1, sniuke_zip, niuke.address1, niuke.address2, niuke.yagou, niuke.tel, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", syohin.tanka, "1", s_daihyo_name, s_company_name, s_company_zip, s_company_address1 & s_company_address2, s_company_tel)

                Case Else
                    oObj.yoteituki = s_haso3
                    oObj.yoteihi = s_haso4
                    oObj.hin2 = syohin.hinmei2
                    oObj.kosu2 = syohin.suryo2
                    oObj.soryo = syohin.soryo
                    oObj.denban = syohin.denban
                    ' This is the same layout as the other branch, with flag "1" and the company's
                    ' representative name, name, postal code, address and phone filled in.
                    f_get_print_exe = oObj.DenpyoPrint(dentype2, hpprint, thep, maisu.ToString, ma, maa, irai.id, irai.name1, sirai_zip, irai.address1, irai.address2, irai.yagou, irai.tel, niuke.id, niuke.name1, sniuke_zip, niuke.address1, niuke.address2, niuke.yagou, niuke.tel, syohin.memo, syohin.hinmei, syohin.suryo, syohin.juryo, s_kibo2, s_kibo3, s_kibo4, syohin.lcd, syohin.rcd, syohin.kikaku, syohin.tanka, "1", s_daihyo_name, s_company_name, s_company_zip, s_company_address1 & s_company_address2, s_company_tel)
            End Select
        End If
        Finally
            ' The object is released even when the query, a conversion or DenpyoPrint throws, and
            ' the exception still reaches the caller.
            Call MRComObject(oObj)
        End Try
    End Function

End Module
