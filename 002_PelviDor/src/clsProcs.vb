' Shared helpers used across the program: registry settings under the current user's key, a
' name/value settings table AOSTABLE reached through the shared OleDb Connection, plain SQL
' execution, the standard error dialog, number formatting, and Infragistics grid and tab styling.
' The database helpers expect clsLink.funConnectBQ to have opened Connection already, and on each
' call they read a command timeout from the registry that defaults to 90 seconds. Exceptions
' raised while running a command are caught inside the helper and reported through a default
' value, -1, an empty string or False instead of being thrown.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Globalization
Imports PelviDor.mdlDecl.[Global]

Friend Class clsProcs
    ''' <summary>
    ''' Writes to HKCU\SOFTWARE\BRINOMEX\&lt;AppName&gt;\&lt;SectionName&gt; with trimmed names.
    ''' CreateSubKey makes any missing keys. Errors are shown, not thrown.
    ''' </summary>
    Friend Shared Sub subSetRegValue(ByRef AppName As String, ByRef SectionName As String, ByRef KeyName As String, ByRef KeyValue As Object)
        Try
            Dim objRegKey As Microsoft.Win32.RegistryKey
            objRegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\BRINOMEX\" & AppName.Trim() & "\" & SectionName.Trim())
            objRegKey.SetValue(KeyName.Trim(), KeyValue)
            objRegKey.Close()
        Catch ex As Exception
            subExceptionHandler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed value stored under the same key path that subSetRegValue writes, or
    ''' DefaultValue when the section key or the value is missing; if reading throws, the error
    ''' dialog is shown and an empty string is returned.
    ''' </summary>
    Friend Shared Function funGetRegValue(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As Object
        Dim objRegKey As Microsoft.Win32.RegistryKey
        Dim OutPut As String = ""
        Try
            objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\BRINOMEX\" & AppName.Trim() & "\" & SectionName.Trim())
            If objRegKey Is Nothing Then
                OutPut = DefaultValue
            Else
                OutPut = Trim(CStr(objRegKey.GetValue(KeyName.Trim(), DefaultValue)))
            End If
        Catch ex As Exception
            subExceptionHandler(ex)
        Finally
            ' The key is closed whether or not the read succeeded.
            If Not objRegKey Is Nothing Then
                objRegKey.Close()
            End If
        End Try
        Return OutPut
    End Function

    ''' <summary>
    ''' Inserts or updates one AOSTABLE row named strForm &amp; "_" &amp; strItem, so ("GENERAL",
    ''' "QBDBPath") writes ParamName GENERAL_QBDBPath; returns True without touching the database
    ''' when UseBQSTable is off, and False on any error.
    ''' </summary>
    Friend Shared Function funSetDbValue(ByVal strForm As String, ByVal strItem As String, ByVal strValue As String, ByVal strPath As String) As Boolean

        Dim blnOK As Boolean = True

        Try

            If Not UseBQSTable Then
                Exit Try
            End If

            Dim cmdIUTable As OleDbCommand = New OleDbCommand
            With cmdIUTable

                .Connection = Connection
                .CommandType = CommandType.Text
                ' The timeout comes from the AO2015/GENERAL/CommandTimeOut registry value, or 90
                ' when it is absent; a non-numeric value makes CInt throw, and the call then
                ' returns False.
                .CommandTimeout = CInt(funGetRegValue("AO2015", "GENERAL", "CommandTimeOut", "90"))

                'Is there any present value
                .CommandText = "SELECT COUNT(*) FROM AOSTABLE WHERE ParamName = ?;"
                ' Existing rows are counted first to choose between INSERT and UPDATE.
                .Parameters.AddWithValue("@ParamName", strForm & "_" & strItem)

                Dim DbValue As Object = .ExecuteScalar
                Dim CheckValue As String = DbValue.ToString

                ' An empty or zero count means no row exists yet, so a new one is inserted; any
                ' other count updates every row with that name.
                If CheckValue = "" Or CheckValue = "0" Then
                    'Insert
                    .CommandText = "INSERT INTO AOSTABLE (ParamName ,ParamValue) VALUES (? , ?);"
                    ' OleDb binds ? placeholders by position, not by parameter name, so the
                    ' parameters are cleared and re-added in the order the new statement uses
                    ' them.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ParamName", strForm & "_" & strItem)
                    ' A Nothing value is stored as an empty string.
                    .Parameters.AddWithValue("@ParamValue", If(strValue, ""))
                    .ExecuteNonQuery()
                Else
                    'UPDATE...
                    .CommandText = "UPDATE AOSTABLE SET ParamValue = ? WHERE ParamName = ?;"
                    ' Here the value is added before the name, because SET comes before WHERE in
                    ' the statement.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ParamValue", If(strValue, ""))
                    .Parameters.AddWithValue("@ParamName", strForm & "_" & strItem)
                    .ExecuteNonQuery()
                End If

            End With

            cmdIUTable.Dispose()

        Catch ex As Exception
            blnOK = False
        End Try

        Return blnOK

    End Function

    ''' <summary>
    ''' Reads the ParamValue for strForm &amp; "_" &amp; strItem; a missing row, a null or empty
    ''' value, or any error gives strDefaultValue, but when UseBQSTable is off the result is an
    ''' empty string, not the default.
    ''' </summary>
    Friend Shared Function funGetDbValue(ByVal strForm As String, ByVal strItem As String, ByVal strPath As String, Optional ByVal strDefaultValue As String = "") As String

        Dim RetVal As String = ""

        Try

            If Not UseBQSTable Then
                Exit Try
            End If

            Dim cmdIUTable As OleDbCommand = New OleDbCommand
            With cmdIUTable
                .Connection = Connection
                .CommandType = CommandType.Text
                .CommandTimeout = CInt(funGetRegValue("AO2015", "GENERAL", "CommandTimeOut", "90"))

                .CommandText = "SELECT ParamValue FROM AOSTABLE WHERE ParamName = ?"
                .Parameters.AddWithValue("@ParamName", strForm & "_" & strItem)

                Dim DbValue As Object = .ExecuteScalar
                ' ExecuteScalar returns Nothing when no row matches, so ToString throws and the
                ' Catch supplies the default; a DBNull value becomes "" and takes the default
                ' branch below.
                Dim CheckValue As String = DbValue.ToString

                If CheckValue = "" Then
                    RetVal = strDefaultValue
                Else
                    RetVal = CheckValue
                End If

            End With

            cmdIUTable.Dispose()

        Catch ex As Exception
            RetVal = strDefaultValue
        End Try

        Return RetVal

    End Function

    ''' <summary>
    ''' Runs a non-query statement and returns the affected row count, -1 when execution fails, or 0
    ''' when strSQL is blank, because Exit Function leaves the Integer at its default.
    ''' </summary>
    Friend Shared Function funExecuteQuery(ByVal strSQL As String) As Integer

        'Returns result of query
        Dim RecordAffected As Integer = -1

        'Don't try when passed in parameters are empty
        If strSQL.Trim = "" Then
            Exit Function
        End If

        'Since the Connection is open all the time, no need to open or close it. Howver, close can be called anytime.
        Dim objCommand As System.Data.OleDb.OleDbCommand = New OleDb.OleDbCommand

        Try
            With objCommand
                .Connection = Connection
                .CommandType = System.Data.CommandType.Text
                ' This helper and funExecuteScalar read the timeout from the BQ2011 registry
                ' section, while the AOSTABLE helpers use AO2015.
                .CommandTimeout = CInt(funGetRegValue("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = strSQL
            End With
            RecordAffected = objCommand.ExecuteNonQuery
        Catch ex As Exception
            'do nothing
        Finally
            objCommand.Dispose()
        End Try
        Return RecordAffected

    End Function

    ''' <summary>
    ''' Returns the first column of the first row as a string; Convert.ToString turns a missing row
    ''' or DBNull into "", errors also give "", and a blank strSQL returns Nothing because RetVal is
    ''' still unassigned.
    ''' </summary>
    Friend Shared Function funExecuteScalar(ByVal strSQL As String) As String

        'Returns result of query
        Dim RetVal As String

        'Don't try when passed in parameters are empty
        If strSQL.Trim = "" Then
            Exit Function
        End If

        'Initialize the if nothing found for its type
        RetVal = ""

        'Since the Connection is open all the time, no need to open or close it. Howver, close can be called anytime.
        Dim objCommand As System.Data.OleDb.OleDbCommand = New OleDb.OleDbCommand

        Try
            With objCommand
                .Connection = Connection
                .CommandType = System.Data.CommandType.Text
                .CommandTimeout = CInt(funGetRegValue("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = strSQL
            End With
            RetVal = Convert.ToString(objCommand.ExecuteScalar)
        Catch ex As Exception
            'do nothing
        Finally
            objCommand.Dispose()
        End Try
        Return RetVal

    End Function

    ''' <summary>
    ''' Shows one warning dialog built from the exception's source, message and stack trace; when
    ''' blnShowMessage is False the dialog is skipped, but the beep and the DoEvents call still
    ''' happen.
    ''' </summary>
    Friend Shared Sub subExceptionHandler(ByRef ex As Exception, Optional ByVal blnShowMessage As Boolean = True)

        Dim strMsg As String

        strMsg = gs_AppName & " has detected an error in the application. Please contact " & gs_AppName & " " & vbCrLf
        strMsg = strMsg & "technical support for assistance. You can do so by sending an email" & vbCrLf
        strMsg = strMsg & "to " & Chr(34) & "support@vendor.example" & Chr(34) & " or by calling 555-010-0100. The error details are:" & vbCrLf & vbCrLf
        strMsg = strMsg & "Error Source = " & ex.Source & vbCrLf
        strMsg = strMsg & "Error Message: " & ex.Message & vbCrLf
        strMsg = strMsg & ex.StackTrace & vbCrLf & vbCrLf
        strMsg = strMsg & "Thank You." & vbCrLf

        If blnShowMessage Then
            MessageBox.Show(strMsg, gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Beep()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Fills DecimalPlaces, NumberFormat and CurrencyFormat from the MISC_DECIMAL_PLACES setting,
    ''' falling back to the current culture's currency digits when the setting is empty or cannot be
    ''' read.
    ''' </summary>
    Friend Shared Sub subSetDecFormat()

        Dim strTemp As String

        strTemp = clsProcs.funExecuteScalar("SELECT ParamValue from AOSTable where ParamName = 'MISC_DECIMAL_PLACES'")

        If strTemp = "" Then
            'No Settings found..., use the system default
            DecimalPlaces = CByte(CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalDigits)
        Else
            ' Convert.ToByte throws on non-numeric text or on values over 255, and nothing here
            ' catches it.
            DecimalPlaces = Convert.ToByte(strTemp)
        End If

        ' One zero is added per decimal place, so 2 gives "0.00", and with a culture symbol of "$"
        ' CurrencyFormat becomes "$0.00"; 0 places leaves "0." because the loop then runs from 0
        ' to -1.
        NumberFormat = "0."
        For intI As Int16 = 0 To DecimalPlaces - 1
            NumberFormat += "0"
        Next
        CurrencyFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol & NumberFormat

    End Sub

    ''' <summary>
    ''' Applies the shared tab style and installs a NoFocusRect draw filter on the control.
    ''' </summary>
    Friend Shared Sub subSetTabs(ByVal ctrl As Infragistics.Win.UltraWinTabControl.UltraTabControl)
        ctrl.DrawFilter = New NoFocusRect
        With ctrl
            .UseHotTracking = Infragistics.Win.DefaultableBoolean.True
            .Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.ExplorerBarWindows
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.True
            .ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
            .ActiveTabAppearance.BackColor = Color.FromArgb(251, 230, 148)
            .ActiveTabAppearance.BackColor2 = Color.FromArgb(238, 149, 21)
            .HotTrackAppearance.BackColor = Color.Gold
            .HotTrackAppearance.BackColor2 = Color.LemonChiffon
            .TabHeaderAreaAppearance.BackColor = Color.WhiteSmoke
        End With
    End Sub

    ''' <summary>
    ''' Makes the grid read-only, with whole-row selection and single-column header sorting; rows
    ''' cannot be deleted or edited through the grid.
    ''' </summary>
    Friend Shared Sub subSetGridlayout(ByVal sender As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim l_ObjLayout As Infragistics.Win.UltraWinGrid.UltraGridOverride
        l_ObjLayout = sender.DisplayLayout.Override
        With l_ObjLayout
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
        End With
        l_ObjLayout = Nothing
    End Sub

    ''' <summary>
    ''' Row height drives the sizing when blnDoResize is set. With fewer than 7 rows the grid shrinks
    ''' to rows * 14 + 40, so 3 rows gives 82 pixels. With 7 or more rows it keeps its current height.
    ''' </summary>
    Friend Shared Sub subSetColorScheme(ByVal sender As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal blnMultiSelect As Boolean, Optional ByVal blnAutoFitColumns As Boolean = False, Optional ByVal blnDoResize As Boolean = False)
        sender.FlatMode = False
        sender.DrawFilter = New NoRowBorders_DrawFilter
        With sender.DisplayLayout
            .Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
            .Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
            .Appearance.BackColor = System.Drawing.Color.White
            .Appearance.FontData.Name = "Verdana"
            .Appearance.FontData.SizeInPoints = 8
            .Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Override.EditCellAppearance.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
            .Override.EditCellAppearance.FontData.SizeInPoints = 10

            ' Alternate rows are beige only under the Golden scheme; every other scheme value gets
            ' AliceBlue.
            If [Global].ColorScheme = "Golden" Then
                .Override.RowAlternateAppearance.BackColor = System.Drawing.Color.Beige
            Else
                .Override.RowAlternateAppearance.BackColor = System.Drawing.Color.AliceBlue
            End If
            .Override.RowAlternateAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.GlassTop50Percent
            .Override.RowAlternateAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.GlassTop25Percent

            .Override.RowAppearance.BackColor = System.Drawing.Color.White
            .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
            ' Both modes allow extended selection; multi-select grids use the auto-drag variant.
            If blnMultiSelect Then
                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.ExtendedAutoDrag
            Else
                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
            End If
            .Override.RowSelectorAppearance.BackColor = System.Drawing.Color.WhiteSmoke
            .Override.RowSelectorAppearance.BackColor2 = System.Drawing.SystemColors.ControlDark
            .Override.RowSelectorAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.VerticalBump
            .Override.SelectedRowAppearance.BackColor = System.Drawing.SystemColors.Highlight
            .Override.SelectedRowAppearance.ForeColor = System.Drawing.SystemColors.HighlightText
            If blnAutoFitColumns Then
                .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            End If
        End With

        With sender
            If blnDoResize AndAlso .Rows.Count < 7 Then
                sender.Height = (.Rows.Count) * 14 + 40
            End If
        End With
    End Sub
    ''' <summary>
    ''' Builds a single-quoted, comma-separated list of descriptions for the ids stored in
    ''' GENERAL_VENDORCONTYPE, or 'Nothing' in quotes when the setting is empty or anything throws.
    ''' </summary>
    Friend Shared Function gf_GetConTypes() As String

        Try
            Dim l_Str As String = "'Nothing'"

            Dim l_ConTypes As String = funExecuteScalar("SELECT ParamValue from AOSTable where ParamName = 'GENERAL_VENDORCONTYPE'")
            If l_ConTypes = "" Then Return l_Str

            l_Str = ""
            ' The stored value is split on ".|", and the loop stops one short of the last piece,
            ' which a trailing ".|" leaves empty; "A.|B.|" gives A, B and an empty piece, and the
            ' result is 'descA','descB', using each id's description.
            Dim l_arrTmp As String() = Split(l_ConTypes, ".|")
            For l_I As Integer = 0 To UBound(l_arrTmp) - 1
                If l_arrTmp(l_I) <> "" Then l_ConTypes = gf_GetDescriptions(l_arrTmp(l_I))
                ' The comma is left off after the final piece the loop processes.
                If l_I = UBound(l_arrTmp) - 1 Then
                    l_Str &= "'" & l_ConTypes & "'"
                Else
                    l_Str &= "'" & l_ConTypes & "',"
                End If
            Next
            Return l_Str
        Catch ex As Exception
            Return "'Nothing'"
        End Try

    End Function

    ''' <summary>
    ''' Looks up one id's description in value_lists_values; single quotes in the id are doubled
    ''' before it is embedded in the SQL text, and any failure yields an empty string.
    ''' </summary>
    Friend Shared Function gf_GetDescriptions(pId As String) As String
        Try
            If pId = "" Then
                gf_GetDescriptions = ""
            End If
            Dim l_Qry As String = "SELECT description FROM value_lists_values WHERE vl_values_id='" & Replace(pId, "'", "''") & "'"
            Dim l_Str As String = funExecuteScalar(l_Qry)

            Return l_Str
        Catch ex As Exception
            Return ""
        End Try
    End Function


End Class
