''' <summary>
''' Looks up records in two external databases and passes the hits to the caller. f_get_teldata
''' opens a TelDB, searches by the given number, copies each hit into a new c_teldata stored under
''' the same index in ag_teldata, and returns the hit count. The four subs each open a ZipDB, run
''' one Find call filtered by tel and kbn, and add each hit whose second field is non-empty to the
''' given DataWindow as one comma-joined row. Each routine opens and closes its own connection on
''' every call, and a failed Open ends the whole program.
''' </summary>
Module Search_Teldata
Function f_get_teldata(ByVal ag_tel As String, _
                       ByRef ag_teldata As c_teldata) As Integer

  Dim ldbe_teldb As New SystemBit.DBETel.TelDB

  ' End stops the entire application, not just this function, so a caller never receives an error
  ' value from a failed open.
  If ldbe_teldb.Open() <> SystemBit.DBETel.TdbOpenStatus.TDB_OPEN_OK Then
    End
  End If

  Dim ll_SearchCount As Integer
  Dim ll_index As Long
  ' The returned count drives the loop below. With zero hits the loop is skipped and 0 is
  ' returned.
  ll_SearchCount = ldbe_teldb.FindTelNo2(ag_tel)

  Dim s_KoHo, s_ZipCode As String
  Dim s_TelNo, s_Name1, s_Name2 As String
  Dim s_Ken, s_City1, s_City2, s_Twn, s_TwnExt, s_Code5 As String

  For ll_index = 0 To ll_SearchCount - 1

    ldbe_teldb.GetInfo2(ll_index, s_KoHo, s_TelNo, s_Name1, s_Name2, s_ZipCode, s_Ken, s_City1, s_City2, s_Twn, s_TwnExt, s_Code5)
    '取得した値を格納
    Dim ls_teldata As New c_teldata
    ' Index keeps the position within this search's results, so the third hit gets 2.
    ls_teldata.Index = ll_index
    ls_teldata.KoHoKbn = s_KoHo
    ls_teldata.TelNo1 = s_TelNo
    ls_teldata.Name1 = s_Name1
    ls_teldata.Name2 = s_Name2
    ls_teldata.ZipCode = s_ZipCode
    ls_teldata.Ken = s_Ken
    ls_teldata.City1 = s_City1
    ls_teldata.City2 = s_City2
    ls_teldata.Twn = s_Twn
    ls_teldata.TwnExt = s_TwnExt
    ls_teldata.Code5 = s_Code5
    '追加
    ag_teldata(ll_index) = ls_teldata
  Next

  'DBClose
  ldbe_teldb.Close()
  ldbe_teldb = Nothing

  ' The hit count is returned so the caller knows how many ag_teldata entries were filled.
  Return ll_SearchCount
End Function

Sub f_get_ken(ByVal tel As String, ByVal kbn As Integer, ByVal ldw_obj As Sybase.DataWindow.DataWindowControl)
  Dim ldbe_zipdb As New SystemBit.DBEZip.ZipDB

  'DB OPEN
  If ldbe_zipdb.Open() <> SystemBit.DBEZip.TdbOpenStatus.TDB_OPEN_OK Then
    End
  End If

  Dim ll_SearchCount As Long
  Dim ll_index As Long
  ' Results are then read back by position, from 0 to the count minus one.
  ll_SearchCount = ldbe_zipdb.FindKen(tel, True, kbn)

  Dim s_khkbn, s_kencd, s_kenname As String

  Dim s_data As String

  For ll_index = 0 To ll_SearchCount - 1
    ldbe_zipdb.KenGetInfo(ll_index, s_kencd, s_khkbn, s_kenname)
    ' Hits with an empty s_khkbn are dropped. Three hits with one empty s_khkbn import two rows.
    If s_khkbn <> "" Then
      s_data = s_kencd & "," & s_khkbn & "," & s_kenname
      ldw_obj.ImportString(s_data)
    End If
  Next
  ldbe_zipdb.Close()
  ldbe_zipdb = Nothing
End Sub

Sub f_get_city(ByVal tel As String, ByVal ken As String, ByVal kbn As Integer, ByVal ldw_obj As Sybase.DataWindow.DataWindowControl)
  Dim ldbe_zipdb As New SystemBit.DBEZip.ZipDB

  ' In Visual Basic a string compared with Nothing also matches "", so both an empty and a missing
  ' ken return before the database is opened.
  If ken = Nothing Then Exit Sub

  'DB OPEN
  If ldbe_zipdb.Open() <> SystemBit.DBEZip.TdbOpenStatus.TDB_OPEN_OK Then
    End
  End If

  Dim ll_SearchCount As Long
  Dim ll_index As Long
  ' ken must be numeric text, because Convert.ToDecimal throws on anything else.
  ll_SearchCount = ldbe_zipdb.FindCity(tel, True, Convert.ToDecimal(ken), kbn)

  Dim s_khkbn, s_ctkcd, s_ctknamekanji As String

  Dim s_data As String


  For ll_index = 0 To ll_SearchCount - 1
    ldbe_zipdb.CityGetInfo(ll_index, s_ctkcd, s_khkbn, s_ctknamekanji)
    If s_khkbn <> "" Then
      s_data = s_ctkcd & "," & s_khkbn & "," & s_ctknamekanji
      ldw_obj.ImportString(s_data)
    End If
  Next

  ldbe_zipdb.Close()
  ldbe_zipdb = Nothing
End Sub

Sub f_get_town(ByVal tel As String, ByVal city As String, ByVal kbn As Integer, ByVal ldw_obj As Sybase.DataWindow.DataWindowControl)
  Dim ldbe_zipdb As New SystemBit.DBEZip.ZipDB

  If city = Nothing Then Exit Sub

  'DB OPEN
  If ldbe_zipdb.Open() <> SystemBit.DBEZip.TdbOpenStatus.TDB_OPEN_OK Then
    End
  End If

  Dim ll_SearchCount As Long
  Dim ll_index As Long
  ll_SearchCount = ldbe_zipdb.FindTown(tel, True, Convert.ToDecimal(city), kbn)

  Dim s_khkbn, s_ctkcd, s_twncd, s_ytknamekanji, s_yubin5 As String
  Dim s_data As String

  For ll_index = 0 To ll_SearchCount - 1

    ldbe_zipdb.TownGetInfo(ll_index, s_twncd, s_khkbn, s_ctkcd, s_ytknamekanji, s_yubin5)
    If s_khkbn <> "" Then

      ' The column order of the imported row follows this concatenation: town code, s_khkbn, city
      ' code, name, then s_yubin5.
      s_data = s_twncd & "," & s_khkbn & "," & s_ctkcd & "," & s_ytknamekanji & "," & s_yubin5

      ldw_obj.ImportString(s_data)
    End If
  Next

  ldbe_zipdb.Close()
  ldbe_zipdb = Nothing
End Sub

Sub f_get_area(ByVal tel As String, ByVal townname As String, ByVal city As String, ByVal zip As String, ByVal kbn As Integer, ByVal ldw_obj As Sybase.DataWindow.DataWindowControl)
  Dim ldbe_zipdb As New SystemBit.DBEZip.ZipDB

  If city = Nothing Then Exit Sub
  ' The area lookup only runs when zip is empty. A non-empty zip returns without touching the
  ' DataWindow.
  If zip <> "" Then Exit Sub

  'DB OPEN
  If ldbe_zipdb.Open() <> SystemBit.DBEZip.TdbOpenStatus.TDB_OPEN_OK Then
    End
  End If

  Dim ll_SearchCount As Long
  Dim ll_index As Long
  ' townname is passed as text, while city is converted to a decimal the same way f_get_town
  ' converts it.
  ll_SearchCount = ldbe_zipdb.FindArea(tel, True, townname, Convert.ToDecimal(city), kbn)

  Dim s_area_group_cd, s_area_alpha, s_area_jis_num As String

  Dim s_data As String

  For ll_index = 0 To ll_SearchCount - 1

    ldbe_zipdb.AreaGetInfo(ll_index, s_area_group_cd, s_area_alpha, s_area_jis_num)
    ' Here the filter checks s_area_alpha, which is the second field of the row.
    If s_area_alpha <> "" Then
      s_data = s_area_group_cd & "," & s_area_alpha & "," & s_area_jis_num
      ldw_obj.ImportString(s_data)
    End If
  Next

  ldbe_zipdb.Close()
  ldbe_zipdb = Nothing
End Sub

End Module
