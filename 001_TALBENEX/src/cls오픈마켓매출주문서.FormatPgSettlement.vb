' Finds the header row of uploaded settlement sheets for two layouts labelled 올더게이트 and one
' labelled KG모빌리언스. Each function clears its column-index list, walks rows of the active sheet
' starting at s_row, matches cleaned cell text against expected header names, and stores the
' matching column numbers. A function returns True once every required column is known. Because
' s_row is ByRef, the caller then holds the header row index and can read the data rows after it
' using the stored column list.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Web.Mail.SmtpMail

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System
Imports Microsoft.VisualBasic

Partial Public Class cls오픈마켓매출주문서

    ''' <summary>
    ''' Scans down one row at a time and returns False with s_row equal to RowCount if no row
    ''' completes all six headers. Indices are not reset between rows, so headers found on an
    ''' earlier row still count toward the match.
    ''' </summary>
    Private Function checkFormat_정산_올더게이트(ByRef spread As FpSpread, ByRef s_row As Integer) As Boolean
        Dim bRtn As Boolean = False
        Dim col As Integer = 0
        Dim col_Value As String = ""

        COL_LIST_정산_올더게이트.Reset()

        With spread.ActiveSheet
            Do While s_row < .RowCount

                ' Reading stops at the first blank cell, so headers to the right of an empty
                ' column are never matched.
                For col = 0 To .ColumnCount - 1
                    col_Value = Trim(.Cells(s_row, col).Text)
                    If col_Value = "" Then Exit For
                    ' Spaces and question marks are removed, so text such as '정산 일자' still matches
                    ' '정산일자'.
                    col_Value = col_Value.Replace(" ", "")
                    col_Value = col_Value.Replace("?", "")

                    Select Case col_Value
                        Case "상점명"
                            COL_LIST_정산_올더게이트.상점명 = col
                        Case "아이디"
                            COL_LIST_정산_올더게이트.아이디 = col
                        Case "정산주기"
                            COL_LIST_정산_올더게이트.정산주기 = col
                        Case "수수료"
                            COL_LIST_정산_올더게이트.수수료 = col
                        Case "승인한도"
                            COL_LIST_정산_올더게이트.승인한도 = col
                        Case "정산일자"
                            COL_LIST_정산_올더게이트.정산일자 = col
                    End Select
                Next

                ' A field still at -1 means that header was never seen, and all six must be found.
                If COL_LIST_정산_올더게이트.상점명 <> -1 And _
                    COL_LIST_정산_올더게이트.아이디 <> -1 And _
                    COL_LIST_정산_올더게이트.정산주기 <> -1 And _
                    COL_LIST_정산_올더게이트.수수료 <> -1 And _
                    COL_LIST_정산_올더게이트.승인한도 <> -1 And _
                    COL_LIST_정산_올더게이트.정산일자 <> -1 Then
                    bRtn = True
                    Exit Do
                End If

                s_row = s_row + 1
            Loop
        End With

        Return bRtn
    End Function

    ''' <summary>
    ''' Unlike the first layout, only the row at s_row is examined. Both branches leave the loop, so
    ''' s_row is never advanced and the result depends on the caller already pointing at the header
    ''' row.
    ''' </summary>
    Private Function checkFormat_정산_올더게이트2(ByRef spread As FpSpread, ByRef s_row As Integer) As Boolean
        Dim bRtn As Boolean = False
        Dim col As Integer = 0
        Dim col_Value As String = ""

        COL_LIST_정산_올더게이트2.Reset()

        With spread.ActiveSheet
            Do While s_row < .RowCount

                For col = 0 To .ColumnCount - 1
                    col_Value = Trim(.Cells(s_row, col).Text)
                    If col_Value = "" Then Exit For
                    col_Value = col_Value.Replace(" ", "")
                    col_Value = col_Value.Replace("?", "")

                    Select Case col_Value
                        Case "상점명"
                            COL_LIST_정산_올더게이트2.상점명 = col
                        Case "아이디"
                            COL_LIST_정산_올더게이트2.아이디 = col
                        Case "정산일자"
                            COL_LIST_정산_올더게이트2.정산일자 = col
                    End Select
                Next

                If (COL_LIST_정산_올더게이트2.상점명 <> -1 And _
                    COL_LIST_정산_올더게이트2.아이디 <> -1 And _
                    COL_LIST_정산_올더게이트2.정산일자 <> -1) Then

                    bRtn = True
                    Exit Do
                Else
                    Exit Do
                End If
            Loop
        End With

        Return bRtn
    End Function

    ''' <summary>
    ''' Needs both the 정산자료조회 and 정산일 columns and uses the same row-by-row search as the first
    ''' layout, including indices carried over from earlier rows.
    ''' </summary>
    Private Function checkFormat_정산_KG모빌리언스(ByRef spread As FpSpread, ByRef s_row As Integer) As Boolean
        Dim bRtn As Boolean = False
        Dim col As Integer = 0
        Dim col_Value As String = ""

        COL_LIST_정산_KG모빌리언스.Reset()

        With spread.ActiveSheet
            Do While s_row < .RowCount

                For col = 0 To .ColumnCount - 1
                    col_Value = Trim(.Cells(s_row, col).Text)
                    If col_Value = "" Then Exit For
                    col_Value = col_Value.Replace(" ", "")
                    ' The cleaned text goes through cls공통.getSplitValue with ':' and 0, and the
                    ' header names are matched against that result instead of the full cell text.
                    col_Value = cls공통.getSplitValue(col_Value, ":", 0)

                    Select Case col_Value
                        Case "정산자료조회"
                            COL_LIST_정산_KG모빌리언스.정산자료조회 = col
                        Case "정산일"
                            COL_LIST_정산_KG모빌리언스.정산일 = col
                    End Select
                Next

                If COL_LIST_정산_KG모빌리언스.정산자료조회 <> -1 And _
                    COL_LIST_정산_KG모빌리언스.정산일 <> -1 Then
                    bRtn = True
                    Exit Do
                End If

                s_row = s_row + 1
            Loop
        End With

        Return bRtn
    End Function

End Class
