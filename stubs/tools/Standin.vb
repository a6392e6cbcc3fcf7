' Plain stand-in for an outside program the menu starts (taFrecover.exe: restore of a backup;
' SystemBit.DBEInit.v10.exe: setup of the phone directory). Neither can be had here: it says so and ends.
Module Standin
    Sub Main()
        MessageBox.Show(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".exe の代わりのプログラムです。何もせずに終了します。")
    End Sub
End Module
