' Declares public module-level values shared across the program, with no logic of its own: a
' title, result and OK/cancel fields, year, month and day selections, a connected-device index and
' a buffer of up to 744 record strings with its count. Option Strict Off lets code in this file
' rely on implicit type conversions.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


'
'*******************************************************************************
'*	module PRG-ID : ModIF.vb													*
'*	Outline       : インターフェース共通変数/定数宣言							*
'*																				*
'*	Envrionment   : Microsoft Visual Basic.net Framework 4.0					*
'*******************************************************************************

Module ModIF
    '---------------------------------------------------------- 定数宣言
    Public G_IF_TITLE As String = ""
    Public G_IF_OKCANCEL As Integer = 0
    Public G_IF_MACADR As String = ""
    Public G_IF_KEY As String = ""
    Public G_IF_LIC As String = ""
    Public G_IF_RESULT As Integer = 0
    Public G_IF_ECOPOWERMETERNO As Integer = 1 '' エコモニタリングの接続機器インデックス(1-2)
    Public G_IF_YYYY As Integer = 0
    Public G_IF_MM As Integer = 0
    Public G_IF_DD As Integer = 0
    Public G_IF_TCP As Boolean

    '' MAX.744データ
    Public Const G_IF_MAXMONTHDATA As Integer = 744
    Public G_IF_MONTHDATA(G_IF_MAXMONTHDATA) As String
    '
    Public G_IF_NUMMONTHDATA As Integer = 0
    '' サブ画面の戻り値を受け渡すため
    Public G_IF_SUBFORMRESULT As Integer = 0

End Module
