Imports System.Configuration
Imports System.Data.Odbc

''' <summary>
''' Ｖ３データ移行: a tiny Ver.3 file made with sqlite3 from data/v3.sql goes through frm_conversion's own code into the
''' stand-in database; the new clients' sales keep who sent what to whom. The rows it added are removed afterwards.
''' </summary>
Public Class ConversionTests

    <Fact>
    Public Sub Conversion_moves_the_Ver3_clients_recipients_products_and_sales()
        ' The name carries a GUID in "N" format, 32 hex digits with no hyphens, so runs that
        ' overlap never share a Ver.3 file.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "v3_" & Guid.NewGuid().ToString("N") & ".db")
        Dim sql As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "v3.sql")
        ' sqlite3 gets the database path and ".read <script>" as two quoted arguments. WaitForExit
        ' makes sure the file is complete before the conversion opens it.
        Process.Start(New ProcessStartInfo("sqlite3", """" & file & """ "".read " & sql & """") With {.UseShellExecute = False}).WaitForExit()

        Using cn As OdbcConnection = TestDb.Odbc()
            cn.Open()
            ' COALESCE turns an empty table's NULL into 0, so every row the conversion adds lies
            ' above the mark. The deletes in Finally and the i.id filter below both rely on these
            ' marks.
            Dim lastIrai As Object = Query(cn, "SELECT COALESCE(MAX(id), 0) FROM m_irainusi")(0)
            Dim lastHinmei As Object = Query(cn, "SELECT COALESCE(MAX(id), 0) FROM m_hinmei")(0)
            Try
                ' The conversion gets the Ver.3 file through the form's txt_filename box.
                ' wf_conversion is called directly and returns the summary message that is checked
                ' here.
                Dim f As New takuhai_f.frm_conversion
                f.Controls("txt_filename").Text = file
                Assert.Equal("依頼主 2 件、届け先 3 件、商品 3 件、配達記録 3 件を移行しました。", f.wf_conversion())
                f.Dispose()

                ' Each sale becomes one "client>destination:category grade xN" string. The join
                ' requires the destination to belong to the same client and the product to belong
                ' to the same category, so a sale whose ids point across clients or categories
                ' falls out and the array no longer matches. Rows are ordered by hasou_dt, and
                ' only clients above lastIrai count.
                Assert.Equal(New String() {"Ｖ３山田太郎>田中一郎:りんご 10kg x2", "Ｖ３鈴木花子>佐藤次郎:みかん 10kg x1", "Ｖ３鈴木花子>高橋三郎:りんご 5kg x1"}, _
                    Array.ConvertAll(Query(cn, "SELECT i.irai_name || '>' || t.todoke_name || ':' || h.hinsyu_name || ' ' || s.tokyu_name || ' x' || CAST(b.syohin_su1 AS integer) " & _
                              "FROM buy b JOIN m_irainusi i ON i.id = b.irai_id JOIN m_todokesaki t ON t.id = b.todoke_id AND t.irai_id = i.id " & _
                              "JOIN m_syohin s ON s.id = b.syohin_id1 JOIN m_hinsyu h ON h.id = b.hinsyu_id1 AND h.id = s.hinsyu_id " & _
                              "WHERE i.id > ? ORDER BY b.hasou_dt", lastIrai), Function(o) CStr(o)))
            Finally
                ' Sales go first, then destinations, then clients, so no row is removed before the
                ' rows that refer to it.
                For Each s As String In {"DELETE FROM buy WHERE irai_id > ?", "DELETE FROM m_todokesaki WHERE irai_id > ?", "DELETE FROM m_irainusi WHERE id > ?"}
                    Query(cn, s, lastIrai)
                Next
                ' Products are deleted first, then categories, then product names, all keyed on
                ' the hinmei mark taken before the run.
                For Each s As String In {"DELETE FROM m_syohin WHERE hinmei_id > ?", "DELETE FROM m_hinsyu WHERE hinmei_id > ?", "DELETE FROM m_hinmei WHERE id > ?"}
                    Query(cn, s, lastHinmei)
                Next
                ' This is inside Finally, so the temporary Ver.3 file goes even when an assertion
                ' fails.
                IO.File.Delete(file)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Binds each argument in order to a positional ODBC "?" marker and returns the first column of
    ''' every row. A DELETE yields no rows, so its result is an empty array.
    ''' </summary>
    Private Shared Function Query(ByVal cn As OdbcConnection, ByVal sql As String, ByVal ParamArray args As Object()) As Object()
        Dim rows As New Collections.ArrayList
        Using cmd As New OdbcCommand(sql, cn)
            For Each v As Object In args
                cmd.Parameters.AddWithValue("?", v)
            Next
            Using r As OdbcDataReader = cmd.ExecuteReader()
                While r.Read()
                    rows.Add(r(0))
                End While
            End Using
        End Using
        Return rows.ToArray()
    End Function

End Class
