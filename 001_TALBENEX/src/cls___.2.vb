''' <summary>
''' A4 용지의 pixel 수
''' </summary>
Public Class cls인쇄
    ''' <summary>
    ''' A4 용지의 경우 807pixels
    ''' </summary>
    Public Const A4_WIDTH As Integer = 807

    ''' <summary>
    ''' A4 용지의 경우 1169pixels
    ''' </summary>
    Public Const A4_HEIGHT As Integer = 1169

    Public Shared FSIZE_DEMO As Double = cls작업환경.mm2punit(5.0F)

    ''' <summary>
    ''' True only when the name exactly equals an installed printer name. Any error is shown in a
    ''' message box and the result is False.
    ''' </summary>
    Public Shared Function valid프린터명(ByVal str프린터명 As String) As Boolean
        Dim result As Boolean = False
        Dim i As Integer
        Try
            Dim PS As New Printing.PrinterSettings
            For i = 0 To Printing.PrinterSettings.InstalledPrinters.Count - 1
                If Printing.PrinterSettings.InstalledPrinters(i) = str프린터명 Then
                    result = True
                    Exit For
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return result
    End Function


    Public Shared Function load프린터리스트(ByVal cb프린터리스트 As ComboBox, Optional ByVal str프린터명 As String = "") As Boolean
        Dim i As Integer
        Dim PS As New Printing.PrinterSettings

        cb프린터리스트.Items.Clear()

        Dim sc As Printing.PrinterSettings.StringCollection
        sc = Printing.PrinterSettings.InstalledPrinters
        Dim Selected_idx As Integer
        Selected_idx = -1

        For i = 0 To sc.Count - 1
            cb프린터리스트.Items.Add(sc(i))
            ' i also indexes the combo item, because items are added in the same order as the
            ' collection.
            If Trim(str프린터명) <> "" And sc(i) = str프린터명 Then
                Selected_idx = i
            End If
        Next

        ' A blank name, or one not installed, falls back to the first printer. With no printers
        ' there is no selection.
        If Trim(str프린터명) <> "" And Selected_idx <> -1 Then
            cb프린터리스트.SelectedIndex = Selected_idx
            cb프린터리스트.Text = str프린터명
        ElseIf cb프린터리스트.Items.Count > 0 Then
            cb프린터리스트.SelectedIndex = 0
        End If

        sc = Nothing

        Return True
    End Function


    Public Shared Function load프린터리스트(ByRef str프린터목록() As String) As Boolean
        Dim i As Integer
        Dim PS As New Printing.PrinterSettings
        Dim sc As Printing.PrinterSettings.StringCollection
        sc = Printing.PrinterSettings.InstalledPrinters
        Dim Selected_idx As Integer
        Selected_idx = -1

        ' With no printers this gives Count - 1 = -1, an empty array rather than Nothing.
        ReDim str프린터목록(sc.Count - 1)

        For i = 0 To sc.Count - 1
            str프린터목록(i) = sc(i)
        Next

        sc = Nothing
        Return True
    End Function

End Class
