Imports System.Collections.Generic

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The start job: Sub Main checks the database, opens both connections, shows the splash and runs
''' frm_mdi with Frm_menu inside. A timer looks at the open windows once the message loop runs and
''' then closes the MDI window, so Main returns.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Main_opens_the_mdi_window_with_the_menu_inside()
        ' As at a fresh start: other tests may have left the shared connections open.
        If takuhai_f.Global.theConnection.State = ConnectionState.Open Then takuhai_f.Global.theConnection.Close()
        If takuhai_f.Global.SQLCA.IsConnected Then takuhai_f.Global.SQLCA.Disconnect()
        Dim seen As New List(Of String)
        Dim connected As Boolean
        Dim t As New Timer With {.Interval = 3000}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               connected = takuhai_f.Global.SQLCA.IsConnected AndAlso takuhai_f.Global.theConnection.State = ConnectionState.Open
                               For Each f As Form In Application.OpenForms
                                   seen.Add(f.GetType().Name & If(f.MdiParent Is Nothing, "", "<" & f.MdiParent.GetType().Name))
                               Next
                               Application.OpenForms.OfType(Of takuhai_f.frm_mdi)().First().Close()
                           End Sub
        t.Start()
        takuhai_f.Global.Main()
        Assert.True(connected)
        Assert.Contains("frm_mdi", seen)
        Assert.Contains("Frm_menu<frm_mdi", seen)
        Assert.False(takuhai_f.Global.SQLCA.IsConnected)
    End Sub

End Class
