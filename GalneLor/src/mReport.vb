' Wraps FlexCell grid page setup, print preview and printing behind one printer check each, and
' builds SQL condition text by expanding $-placeholders into the current user's values and today's
' date. Errors in every routine are suppressed with On Error Resume Next, so a failure ends
' quietly rather than reaching the caller.
Imports System.Drawing.Printing
Module mReport
    Public Sub gGridPSetup(ByVal fGrid As FlexCell.Grid)
        '报表页面设置

        On Error Resume Next

        ' Tells the user and leaves before touching the grid when no printer is installed, so the
        ' grid is never asked to open a dialog without one.
        If PrinterSettings.InstalledPrinters.Count = 0 Then
            Call ShowMsgEIN("找不到可用的打印机。")

            Exit Sub
        End If

        fGrid.ShowPageSetupDialog()
    End Sub

    Public Sub gGridPV(ByVal fGrid As FlexCell.Grid)
        '报表打印预览

        On Error Resume Next

        If PrinterSettings.InstalledPrinters.Count = 0 Then
            Call ShowMsgEIN("找不到可用的打印机。")

            Exit Sub
        End If

        With fGrid
            ' Preview sets this the same way gGridPrint does, so the preview shows the same
            ' fixed-row layout that is printed.
            .PageSetup.PrintFixedRow = True

            .PrintPreview()
        End With
    End Sub

    Public Sub gGridPrint(ByVal fGrid As FlexCell.Grid)
        '报表打印

        On Error Resume Next

        If PrinterSettings.InstalledPrinters.Count = 0 Then
            Call ShowMsgEIN("找不到可用的打印机。")

            Exit Sub
        End If

        With fGrid
            .PageSetup.PrintFixedRow = True

            .Print()
        End With
    End Sub

    Public Sub gDoData()
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Returns "" for an empty condition; otherwise returns the condition with placeholders
    ''' replaced by quoted values.
    ''' </summary>
    Public Function gCreSQLFromString(ByVal strWhere As String) As String
        '生成SQL执行语句
        On Error Resume Next

        If Len(strWhere) = 0 Then
            gCreSQLFromString = ""

            Exit Function
        End If

        ' Uppercasing first makes placeholders case-insensitive, for example "$userid" matches,
        ' but it also uppercases any literal text the caller wrote in the condition.
        strWhere = UCase(strWhere)

        If InStr(strWhere, "$USERID") > 0 Then
            ' Values are inserted after uppercasing and keep their case, with single quotes
            ' doubled: "DEPT=$USERDEPT" with department O'Neil becomes "DEPT='O''Neil'".
            strWhere = Replace(strWhere, "$USERID", "'" & Replace(gUserID, "'", "''") & "'")
        End If
        If InStr(strWhere, "$USERNAME") > 0 Then
            strWhere = Replace(strWhere, "$USERNAME", "'" & Replace(gJoinName, "'", "''") & "'")
        End If
        If InStr(strWhere, "$USERDEPT") > 0 Then
            strWhere = Replace(strWhere, "$USERDEPT", "'" & Replace(gUserDept, "'", "''") & "'")
        End If
        If InStr(strWhere, "$TODAY") > 0 Then
            ' CStr formats dates with the current culture, so the text between the quotes depends
            ' on the machine's regional settings.
            strWhere = Replace(strWhere, "$TODAY", "'" & CStr(Today.Date) & "'")
        End If
        If InStr(strWhere, "$NOW") > 0 Then
            strWhere = Replace(strWhere, "$NOW", "'" & CStr(Now) & "'")
        End If
        If InStr(strWhere, "$YEAR") > 0 Then
            strWhere = Replace(strWhere, "$YEAR", "'" & CStr(Today.Year) & "'")
        End If
        If InStr(strWhere, "$MONTH") > 0 Then
            ' Months are not zero-padded, so March becomes '3' rather than '03'.
            strWhere = Replace(strWhere, "$MONTH", "'" & CStr(Today.Month) & "'")
        End If

        gCreSQLFromString = strWhere
    End Function

End Module
