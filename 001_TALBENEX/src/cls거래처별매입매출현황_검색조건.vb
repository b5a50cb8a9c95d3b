' Declares an empty class that has no fields or methods of its own.
Option Strict Off
Option Explicit On
Public Class cls거래처별매입매출현황_검색조건
End Class
