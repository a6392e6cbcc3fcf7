''' <summary>
''' The stand-in database: the start's own command loads the schema, and the procedures do what
''' their callers expect when called as the program calls them (OleDb, CommandType.StoredProcedure).
''' </summary>
Public Class SchemaTests

    ' The program's own OleDb stand-in, late bound: its type names clash with System.Data's here.
    Friend Shared Function NewOle(type As String, ParamArray args As Object()) As Object
        ' Finds the type by its full name in the assembly that holds msgwindow, so the OleDb
        ' connection and command come from that assembly rather than from System.Data; the result
        ' is typed Object, so every member call on it is late bound.
        Return Activator.CreateInstance(GetType(takuhai_f.msgwindow).Assembly.GetType("System.Data.OleDb." & type), args)
    End Function

    ''' <summary>
    ''' Returns the first column of the first row. The test also uses it for insert…returning, for
    ''' updates and for multi-statement cleanup, where the value is ignored.
    ''' </summary>
    Friend Shared Function Scalar(cn As Object, sql As String) As Object
        Return NewOle("OleDbCommand", sql, cn).ExecuteScalar()
    End Function

    Private Shared Sub Proc(cn As Object, name As String, ParamArray args As Object())
        Dim cm As Object = NewOle("OleDbCommand", name, cn)
        cm.CommandType = CommandType.StoredProcedure
        For i As Integer = 0 To args.Length - 1
            cm.Parameters.Add("@p" & i, CObj(args(i)))
        Next
        cm.ExecuteNonQuery()
    End Sub

    <Fact>
    Public Sub Setup_loads_the_schema_and_first_rows_into_an_empty_database()
        ' The setup script builds a fresh, separately named database. Its exit code must be 0
        ' before anything is queried.
        Dim p = Process.Start(New ProcessStartInfo("bash", "DB/setup.sh takuhai_schematest") With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Dim cn As Object = NewOle("OleDbConnection")
        ' Uses the program's own connection string with only the database name swapped, so the
        ' checks read the database the script just built.
        cn.ConnectionString = takuhai_f.getConnStr().Replace("takuhai_f", "takuhai_schematest")
        cn.Open()
        Try
            Assert.Equal("00001", Scalar(cn, "select company_cd from m_company"))
            Assert.Equal(6L, Scalar(cn, "select count(*) from m_dentype where default_printer is null and papersizeno = 0"))
            Assert.Equal(1L, Scalar(cn, "select count(*) from v_syohin_detail v right join m_syohin s on s.id = 1 join m_hinsyu h on h.id = s.hinsyu_id and h.hinmei_id = 1"))
        Finally
            cn.Close()
            ' Runs in Finally, so the database is dropped even when an assert fails and the next
            ' run's setup starts from an empty database.
            Process.Start("runuser", "-u postgres -- dropdb takuhai_schematest").WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub Procedures_add_the_client_as_destination_save_the_order_write_history_and_delete()
        Dim cn As Object = NewOle("OleDbConnection")
        cn.ConnectionString = takuhai_f.getConnStr()
        cn.Open()
        ' The generated id from returning drives every later call and the cleanup in Finally.
        Dim id As Long = Scalar(cn, "insert into m_irainusi (irai_name, irai_tel) values ('試験依頼主', '03-0000-0000') returning id")
        Try
            Proc(cn, "irai_todoke_upd", id)
            ' The second call checks that repeating it does not add the client as a destination
            ' twice; the count below expects 1.
            Proc(cn, "irai_todoke_upd", id)
            Dim tid As Long = Scalar(cn, "select min(id) from m_todokesaki where irai_id = " & id)
            Assert.Equal(1L, Scalar(cn, "select count(*) from m_todokesaki where irai_id = " & id & " and todoke_name = '試験依頼主'"))
            ' With the unit price at 500, the history row's expected amount of 1500 equals 500 ×
            ' 3.
            Scalar(cn, "update m_syohin set tanka = 500 where id = 1")
            Proc(cn, "rowchange_todokeupd", tid, 1L, 0L, "備考", "一般商品", "", "0", "1", 2L, 3L, 0L)
            Assert.Equal(1L, Scalar(cn, "select count(*) from m_todokesaki where id = " & tid & " and syohin_id1 = 1 and syohin_id2 is null and hinmei_id1 = 1 and print_su = 2"))
            Proc(cn, "create_rireki", id, tid, New Date(2026, 12, 1), 1L, 3.0, 0L, 0.0, "0", "備考", "一般商品", "")
            Assert.Equal(1500D, Scalar(cn, "select syohin_amount1 from buy where todoke_id = " & tid))
            ' Deletes with "2" and the destination id, then with "1" and the client id. The buy
            ' row must outlive both.
            Proc(cn, "irai_todoke_del", "2", tid)
            Assert.Equal(0L, Scalar(cn, "select count(*) from m_todokesaki where irai_id = " & id))
            Proc(cn, "irai_todoke_del", "1", id)
            Assert.Equal(0L, Scalar(cn, "select count(*) from m_irainusi where id = " & id))
            Assert.Equal(1L, Scalar(cn, "select count(*) from buy where irai_id = " & id))
        Finally
            ' A single batch undoes everything, including resetting product 1's price to 0.
            Scalar(cn, "delete from buy where irai_id = " & id & "; delete from m_todokesaki where irai_id = " & id & "; delete from m_irainusi where id = " & id & "; update m_syohin set tanka = 0 where id = 1")
            cn.Close()
        End Try
    End Sub

End Class
