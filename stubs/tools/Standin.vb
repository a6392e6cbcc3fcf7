' Plain stand-in for an outside program the menu starts (SystemBit.DBEInit.v10.exe: setup of the phone directory),
' which can't be had here: it says so and ends.
Module Standin
    Sub Main()
        Dim name As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".exe"
        MessageBox.Show(name & " の代わりのプログラムです。何もせずに終了します。", name)
    End Sub
End Module
