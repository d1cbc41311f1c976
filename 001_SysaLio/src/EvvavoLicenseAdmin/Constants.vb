Namespace EvvavoLicenseAdmin
Friend Class ContextBase
Inherits ProductInfo
Public Sub New()
MyBase.New()
End Sub
End Class
Friend Class Constants
	Friend Enum LogSaveType
		'000 ログイン処理開始
		ALogin
		'010 台帳取得用(A) ※ログイン１回目またはデータがない状態から取得する場合き
		ALiGet
		''11 台帳再取得用(A) ※初回より取得済みの旧台帳等をチェックし、DL済みの検針実消込済み台帳を削除する
		ALiReGet
		'012 台帳戻し用(A) ※原則として使用していないが、データ種別を揃えるため存在
		ALiRet
		'020 台帳取得用(B) ※PLCへの台帳ファイル作成時に使用
		BLiGet
		'021 台帳再取得用(B)
		BLiReGet
		'022 台帳戻し用(B)
		BLiRet
		'030 ミラー台帳取得用
		MLiGet
		'032 ミラー台帳戻し用
		MLiRet
		'040 ミラーからの持ち出し用
		MUseDel
		'005 A台帳消込後のログイン処理用
		BLogin
		'006 サーバー台帳消込後のログイン処理用
		PassRenew
		'007 エラー処理用
		ELiRet = 12
		'Op, diがあった場合     50>
		Op = 50
		'   自動操作 70>
		OpAuto = 70
		'Err     100>
		Err = 100
	End Enum
	Friend Const MaxShortValue As Short = 32767
	Friend Const MaxIntValue As Integer = 2147483647
	Friend Const StartDate As Date = #1/1/2011#
	Friend Const ExpiryDate As Date = #12/31/2130#
End Class
End Namespace
