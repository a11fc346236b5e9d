''' <summary>
''' Invalid is 0, so an unset variable of this type reads as Invalid.
''' </summary>
Public Enum eLicenseCondition As Integer
    Invalid ' ライセンスキーが有効なキーではない場合(キーが無効な文字列など)
    Valid ' 有効キーである
    Denied ' 無効キーである
    OverExpireDate ' キーが有効であるが、有効期限が切れている
End Enum
