' Holds the state that the forms and reports share: the DAO database handle, the title, the serial
' and new-or-correction flags, the chosen year, month, tables and form, page and record counters,
' and the remembered grid position. It also declares the Win32 SetWindowPos call and its flags,
' and offers a Shift_JIS byte-length helper for fixed-width text.
Option Strict Off
Option Explicit On
Module Module1

    '*******************************************************************************
    '＊　Module名　　：Module1
    '＊　処理概要　　：大域的な変数及び関数の定義
    '＊__________________________________

    '==========変数=================================
    ' 共通に用いる変数
    '==========MDB参照関連==========================
    ' （MDB関連の参照には別途DAO関連の参照追加が必要)
    Public DB As DAO.Database
    '==========書き込み時使用データ保有============
    'システムタイトル
    Public Const Title As String = "農林漁業用国産Ａ重油　総括表作成支援システム"
    'シリアル番号
    Public SSNo As String
    '新規・訂正 （０：新規　１：訂正）
    Public myTouroku As String

    'データベース内を読込む変数領域
    Public myYear As Short
    Public myMonth As Short
    Public myInputer As String
    Public myTable As String
    Public myTable2 As String
    Public myForm As String
    '各表画面のタイトル
    Public myTouroku1 As String
    Public myTouroku2 As String
    Public myTouroku3 As String
    Public myTouroku4 As String
    Public myTouroku5 As String

    Public m_Pages As Integer
    Public m_Reccnt As Integer

    Public myGoukei As Integer
    Public myJigyousyo As String
    Public myNisya As String
    Public myKyoukyu As String
    Public myMeisai As Short
    Public myMeisai2 As Short

    Public myNewOldFlag As Boolean


    ' グリッド行列記憶用変数
    Public myR, myC As Short

    '==========APIs Win32=========================================
    Public Declare Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' Passing -1 as hWndInsertAfter places a window above all non-topmost windows, and combining
    ''' SWP_NOMOVE Or SWP_NOSIZE keeps its current position and size.
    ''' </summary>
    Public Const HWND_TOPMOST As Short = -1
    Public Const SWP_NOMOVE As Short = &H2S
    Public Const SWP_NOSIZE As Short = &H1S
    Public Const SWP_SHOWWINDOW As Short = &H40S

    Public Class VBStrings

        ''' <summary>
        ''' Counts bytes as Shift_JIS stores them, so half-width characters count 1 and full-width
        ''' characters count 2; for example, "Aあ" gives 3, where Len would give 2.
        ''' </summary>
        Public Shared Function LenB(ByVal stTarget As String) As Integer
            Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget) 'SJISのバイト数
        End Function

    End Class
End Module
