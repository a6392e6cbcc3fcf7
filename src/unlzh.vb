Imports System.IO
Imports System.Runtime.InteropServices
Public Class unlzh

    Sub New()
        MyBase.New()
    End Sub

    <DllImport("unlha32")> _
        Private Shared Function UnlhaGetVersion() As UShort
    End Function

    <DllImport("unlha32")> _
        Private Shared Function UnlhaGetRunning() As Boolean
    End Function

    <DllImport("unlha32")> _
        Private Shared Function UnlhaCheckArchive(ByVal szFileName As String, ByVal iMode As Integer) As Boolean
    End Function

    <DllImport("unlha32")> _
        Private Shared Function Unlha(ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal szOutput As String, ByVal dwSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' Extracts every file of the archive into extractDir through the unlha32 library, and reports
    ''' each failure as an ApplicationException whose message the form shows directly.
    ''' </summary>
    Public Shared Sub LhaExtractArchive(ByVal archiveFile As String, ByVal extractDir As String)

        ' ファイルチェック
        If Not File.Exists(archiveFile) Then
            Throw New ApplicationException("ファイルが見つかりません")
        End If
        ' DLL確認・初期化
        Try
            ' The version call acts as a probe: if the library cannot be loaded, the call throws,
            ' and that becomes the not-installed error.
            Dim v As UInt16 = UnlhaGetVersion()
            Console.WriteLine("バージョン：{0}", v)
        Catch
            Throw New ApplicationException("Unlha32.dllがインストールされていません")
        End Try
        ' Extraction is refused while the library reports that it is already running.
        If UnlhaGetRunning() Then
            Throw New ApplicationException("DLLが動作中")
        End If
        ' アーカイブチェック
        If Not UnlhaCheckArchive(archiveFile, 0) Then
            Throw New ApplicationException("対応書庫ではありません")
        End If
        ' パスにスペースがあれば""で囲む
        If archiveFile.IndexOf(CChar(" ")) > 0 Then
            archiveFile = """" & archiveFile & """"
        End If

        ' ディレクトリ補正・パスにスペースがあれば""で囲む
        If Not extractDir.EndsWith("\") Then extractDir &= "\"
        If extractDir.IndexOf(CChar(" ")) > 0 Then
            extractDir = """" & extractDir & """"
        End If
        ' 展開
        Dim lngRet As Integer
        ' No output buffer is passed (Nothing, size 0), so only the return code is checked, and
        ' any nonzero value counts as failure.
        lngRet = Unlha(0, _
            String.Format("x {0} {1} *", archiveFile, extractDir), Nothing, 0)
        If Not lngRet = 0 Then
            Throw New ApplicationException("書庫の展開に失敗しました")
        End If

    End Sub

End Class
