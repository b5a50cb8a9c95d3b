Partial Class ClientMasterForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed전자우편 As System.Windows.Forms.TextBox
    Friend WithEvents chk메일수신여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btn우편번호 As System.Windows.Forms.Button
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents ed우편번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed팩스 As System.Windows.Forms.TextBox
    Friend WithEvents ed주민등록번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed사용자아이디 As System.Windows.Forms.TextBox
    Friend WithEvents ed사용자암호 As System.Windows.Forms.TextBox
    Friend WithEvents ed암호힌트1 As System.Windows.Forms.TextBox
    Friend WithEvents cb거래처구분 As System.Windows.Forms.ComboBox
    Friend WithEvents btn적립포인트 As System.Windows.Forms.Button
    Friend WithEvents btn신규거래처코드 As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents dt고객등급유효시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cb고객등급 As System.Windows.Forms.ComboBox
    Friend WithEvents ed긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed암호힌트2 As System.Windows.Forms.TextBox
    Friend WithEvents ed적립포인트 As System.Windows.Forms.TextBox
    Friend WithEvents dt고객등급유효종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cb상태 As System.Windows.Forms.ComboBox
    Friend WithEvents ed탈퇴일자 As System.Windows.Forms.TextBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed담당자내선번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed담당자명 As System.Windows.Forms.TextBox
    Friend WithEvents ed담당자전자우편 As System.Windows.Forms.TextBox
    Friend WithEvents ed담당자긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed대표자명 As System.Windows.Forms.TextBox
    Friend WithEvents ed대표자전자우편 As System.Windows.Forms.TextBox
    Friend WithEvents ed대표자내선번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed대표자긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed업태 As System.Windows.Forms.TextBox
    Friend WithEvents ed업종 As System.Windows.Forms.TextBox
    Friend WithEvents ed주거래품목 As System.Windows.Forms.TextBox
    Friend WithEvents ed홈페이지 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed사업자번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed상호 As System.Windows.Forms.TextBox
    Friend WithEvents ed사업장주소 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
End Class
