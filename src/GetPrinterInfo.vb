' Reads a printer's level-2 settings from the Windows spooler and returns them as a PRINTER_INFO_2
' structure. GetPrinterInfo2 opens a handle with OpenPrinter, then calls GetPrinter once with no
' buffer to learn the size it needs. It allocates that much unmanaged memory, calls GetPrinter
' again to fill it, and copies the bytes into the structure. The handle and the buffer are
' released in the Finally block, whether the copy succeeds or an exception is thrown.
Option Strict On
Option Explicit On 

Imports System
Imports System.Runtime.InteropServices

''' <summary>
''' プリンタの情報を返す。
''' </summary>
Friend Class GetPrinterInfo


    ''' <summary>
    ''' [OpenPrinter API]
    ''' プリンタまたはプリンタドライバのハンドルを取得する
    ''' </summary>
    ''' <param name="pPrinterName">プリンタ名</param>
    ''' <param name="hPrinter">ハンドルを格納する変数</param>
    ''' <param name="pDefault">NULLを指定する(デフォルト起動を指定する)</param>
    Private Declare Auto Function OpenPrinter Lib "winspool.drv" (ByVal pPrinterName As String, _
                                              ByRef hPrinter As IntPtr, _
                                              ByVal pDefault As IntPtr) As Boolean

    ''' <summary>
    ''' [ClosePrinter API]
    ''' プリンタまたはプリンタドライバへのハンドルを閉じる
    ''' </summary>
    ''' <param name="hPrinter">ファイルハンドル</param>
    Private Declare Auto Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean


    ''' <summary>
    ''' [GetPrinter API]
    ''' プリンタ情報の構造体を取得する
    ''' </summary>
    ''' <param name="hPrinter">プリンタハンドル</param>
    ''' <param name="dwLevel">取得するレベル</param>
    ''' <param name="pPrinter">バッファへのポインタ</param>
    ''' <param name="cbBuf">バッファのサイズ</param>
    ''' <param name="pcbNeeded">変数へのポインタ</param>
    Private Declare Auto Function GetPrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr, _
                                             ByVal dwLevel As Integer, _
                                             ByVal pPrinter As IntPtr, _
                                             ByVal cbBuf As Integer, ByRef pcbNeeded As Integer) As Boolean

    ''' <summary>
    ''' PRINTER_INFO_2 を返す。
    ''' </summary>
    ''' <param name="printerName">プリンタ名</param>
    ''' <returns>PRINTER_INFO_2</returns>
    Public Shared Function GetPrinterInfo2(ByVal printerName As String) As PRINTER_INFO_2

        ''プリンタのハンドルを取得する
        Dim hPrinter As IntPtr
        ' Declare functions record the last Win32 error, so an unknown printer name surfaces as a
        ' Win32Exception carrying the spooler's error code; no handle exists yet, so nothing needs
        ' closing at this point.
        If (Not GetPrinterInfo.OpenPrinter(printerName, hPrinter, IntPtr.Zero)) Then
            Throw New ComponentModel.Win32Exception(Marshal.GetLastWin32Error)
        End If

        'メモリを取得する
        Dim pWork As IntPtr = IntPtr.Zero
        Dim cbBuf As Integer
        Dim pcbNeeded As Integer
        Dim pi2 As PRINTER_INFO_2
        Try
            'バッファの大きさを取得する
            Call GetPrinterInfo.GetPrinter(hPrinter, 2, IntPtr.Zero, 0, cbBuf)
            If cbBuf <= 0 Then
                Throw New Exception("失敗しました。")
            End If
            'バッファを取得する
            pWork = Marshal.AllocHGlobal(cbBuf)
            ' cbBuf, the size just reported, is reused as the buffer length. pcbNeeded is only an
            ' output here, and a False result becomes a Win32Exception after the Finally block has
            ' freed pWork.
            If (Not GetPrinterInfo.GetPrinter(hPrinter, 2, pWork, cbBuf, pcbNeeded)) Then
                Throw New ComponentModel.Win32Exception(Marshal.GetLastWin32Error)
            End If

            '構造体に書き出す
            pi2 = CType(Marshal.PtrToStructure(pWork, GetType(PRINTER_INFO_2)), PRINTER_INFO_2)

            Return pi2

        Finally
            'プリンターハンドルを閉じる
            GetPrinterInfo.ClosePrinter(hPrinter)
            'アンマネージドメモリ解放
            Marshal.FreeHGlobal(pWork)
        End Try

    End Function
End Class
