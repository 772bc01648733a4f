' Builds Windows Forms controls at run time from the rows of tzFormz1 whose AID matches a form ID,
' and adds each one to the given form. gLoadFormObjs reads all matching rows in one query. For
' each row, the first two characters of A02 choose a label, a multiline text box or an
' UltraPictureBox. The remaining columns then set the control's name, text, font, colours and
' bounds. Option Strict Off allows the late-bound Image calls and the implicit numeric conversions
' used below.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports ADODB
Imports Microsoft.Win32
Imports System.Math
Partial Module mGen
#Region " 自定义表单 "

	''' <summary>
	''' Because of On Error Resume Next, any failing statement is skipped and the loop goes on. A
	''' missing image file, a bad font name or a DBNull position leaves that property unset instead
	''' of stopping the load.
	''' </summary>
	Public Sub gLoadFormObjs(ByVal mFormID As String, ByVal frm As System.Windows.Forms.Form)
		On Error Resume Next

		Dim tmpDs As New DataSet
		Dim tmpSQL As String

		Dim dr As DataRow

		' Single quotes in mFormID are doubled, so an ID containing a quote stays inside the SQL
		' literal.
		tmpSQL = "select * from tzFormz1 WHERE AID='" & Replace(mFormID, "'", "''") & "'"
		tmpDs = GetDataFromDB(gstrConnSQL, tmpSQL)

		If tmpDs.Tables(0).Rows.Count > 0 Then
			' 对象成员变量定义
			Dim obj As System.Windows.Forms.Control
			Dim lbl As System.Windows.Forms.Label
			Dim txt As System.Windows.Forms.TextBox
			Dim pic As Infragistics.Win.UltraWinEditors.UltraPictureBox

			Dim strOnType, strPic, strAlign, strVAlign, strAlign2, strScrollBars As String
			Dim iStyle1, iStyle2, iStyle3, iStyle4 As Integer
			Dim strFontName As String
			Dim iFontSize As Integer
			Dim strForeColor, strBackColor, strCtrlName, strText, strSort As String

			' The style, colour and tag variables are declared outside the loop. Each row sets
			' them again, an empty size or style flag as 0.
			For Each dr In tmpDs.Tables(0).Rows

				strOnType = CStr(dr.Item("A02") & "")
				' Rows whose A02 has fewer than two characters create no control at all.
				If Len(strOnType) >= 2 Then
					' If the type code is not 01 to 05, this plain Control stays in obj and is
					' still added to the form and styled by the common section.
					obj = New Control

					Select Case Left(strOnType, 2)
						Case "01", "03", "04"
							lbl = New System.Windows.Forms.Label
							obj = lbl
							With lbl
								strPic = CStr(dr.Item("P01") & "")
								If Len(strPic) > 0 Then .Image = System.Drawing.Image.FromFile(gFilePath(strPic))
								' The image loaded from file is disposed with the label. Under
								' Option Strict Off, s is late bound, so s.Image resolves at run
								' time.
								AddHandler .Disposed, Sub(s, ev) If Not s.Image Is Nothing Then s.Image.Dispose()
								' Type 03 differs from 01 and 04 only in showing the hand cursor.
								If Left(strOnType, 2) = "03" Then .Cursor = System.Windows.Forms.Cursors.Hand

								strAlign = CStr(dr.Item("F08") & "")
								strVAlign = CStr(dr.Item("F09") & "")
								' F08 and F09 must each have at least two characters, or alignment
								' is left at its default. Only the first character counts. For
								' example, F08 "10" with F09 "2x" gives column 1 and row 2, which
								' is BottomCenter.
								If Len(strAlign) > 1 And Len(strVAlign) > 1 Then
									Select Case Left(strAlign, 1)
										Case "0"
											Select Case Left(strVAlign, 1)
												Case "0"
													.TextAlign = System.Drawing.ContentAlignment.TopLeft
												Case "1"
													.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
												Case "2"
													.TextAlign = System.Drawing.ContentAlignment.BottomLeft
											End Select
										Case "1"
											Select Case Left(strVAlign, 1)
												Case "0"
													.TextAlign = System.Drawing.ContentAlignment.TopCenter
												Case "1"
													.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
												Case "2"
													.TextAlign = System.Drawing.ContentAlignment.BottomCenter
											End Select
										Case "2"
											Select Case Left(strVAlign, 1)
												Case "0"
													.TextAlign = System.Drawing.ContentAlignment.TopRight
												Case "1"
													.TextAlign = System.Drawing.ContentAlignment.MiddleRight
												Case "2"
													.TextAlign = System.Drawing.ContentAlignment.BottomRight
											End Select
									End Select
								End If

							End With

						Case "02"

							txt = New System.Windows.Forms.TextBox
							obj = txt
							With txt
								' Multiline lets the Height taken from W04 apply. A single-line
								' TextBox sizes its height from the font.
								.Multiline = True

								strAlign2 = CStr(dr.Item("F08") & "")
								If Len(strAlign2) > 1 Then
									Select Case Left(strAlign2, 1)
										Case "0"
											.TextAlign = HorizontalAlignment.Left
										Case "1"
											.TextAlign = HorizontalAlignment.Center
										Case "2"
											.TextAlign = HorizontalAlignment.Right
									End Select
								End If

								strScrollBars = CStr(dr.Item("P07") & "")
								' As with F08, P07 needs at least two characters. A first
								' character of 0 or any other unlisted value leaves no scroll
								' bars.
								If Len(strScrollBars) > 1 Then
									Select Case Left(strScrollBars, 1)
										Case "1"
											.ScrollBars = ScrollBars.Vertical
										Case "2"
											.ScrollBars = ScrollBars.Horizontal
										Case "3"
											.ScrollBars = ScrollBars.Both
									End Select
								End If

							End With

						Case "05"

							pic = New Infragistics.Win.UltraWinEditors.UltraPictureBox
							obj = pic
							With pic
								strPic = CStr(dr.Item("P01") & "")
								If Len(strPic) > 0 Then .Image = System.Drawing.Image.FromFile(gFilePath(strPic))
								AddHandler .Disposed, Sub(s, ev) If Not s.Image Is Nothing Then s.Image.Dispose()
								' P05 is assigned straight from the row and converted implicitly
								' to Boolean.
								.DrawBorderShadow = dr.Item("P05")
							End With

					End Select

					'公用的属性设置
					frm.Controls.Add(obj)
					' The control is already on the form here, so the common settings below are
					' applied to a live child control.
					With obj
						' Tag keeps the whole A02 value, not just its two-character prefix.
						.Tag = strOnType

						strCtrlName = CStr(dr.Item("A01") & "")
						strText = CStr(dr.Item("A03") & "")
						.Name = strCtrlName

						' For "award-o3", the first seven characters match and the suffix "3" is
						' numeric, so GetAwardTextOn(3) supplies the text. For "award-ox", the
						' non-numeric suffix gives GetAwardTextO(). This prefix test is
						' case-sensitive, so "Award-O3" falls through to the A03 text.
						If Len(strCtrlName) > 7 Then
							Select Case Left(strCtrlName, 7)
								Case "award-o"
									strSort = Microsoft.VisualBasic.Right(strCtrlName, Len(strCtrlName) - 7)
									If Not VB.IsNumeric(strSort) Then
										.Text = GetAwardTextO()
									Else
										.Text = GetAwardTextOn(CInt(strSort))
									End If
								Case "award-p"
									strSort = Microsoft.VisualBasic.Right(strCtrlName, Len(strCtrlName) - 7)
									If Not VB.IsNumeric(strSort) Then
										.Text = GetAwardTextP()
									Else
										.Text = GetAwardTextPn(CInt(strSort))
									End If
								Case Else
									.Text = strText
							End Select
						Else
							' Names of seven characters or fewer are compared in lower case, so
							' "Award-O" still matches.
							Select Case LCase(strCtrlName)
								Case "award-o"
									.Text = GetAwardTextO()
								Case "award-p"
									.Text = GetAwardTextP()
								Case Else
									.Text = strText
							End Select
						End If

						strFontName = CStr(dr.Item("F01") & "")
						' Val returns a Double, which is rounded when stored in the Integer. A
						' size of 12.5 becomes 12, and an empty F02 gives 0.
						iFontSize = Val(dr.Item("F02") & "")
						iStyle1 = Val(dr.Item("F04") & "") '粗体
						iStyle2 = Val(dr.Item("F05") & "") '斜体
						iStyle3 = Val(dr.Item("F06") & "") '下划线
						iStyle4 = Val(dr.Item("F07") & "") '删除线
						' These eleven flag combinations set a font, and the final Else builds any
						' other mix, such as bold with underline (1,0,1,0), from the four flags.
						If iStyle1 = 0 And iStyle2 = 0 And iStyle3 = 0 And iStyle4 = 0 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize)
						ElseIf iStyle1 = 1 And iStyle2 = 0 And iStyle3 = 0 And iStyle4 = 0 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Bold)
						ElseIf iStyle1 = 1 And iStyle2 = 1 And iStyle3 = 0 And iStyle4 = 0 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
						ElseIf iStyle1 = 1 And iStyle2 = 1 And iStyle3 = 1 And iStyle4 = 0 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline)
						ElseIf iStyle1 = 1 And iStyle2 = 1 And iStyle3 = 1 And iStyle4 = 1 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline Or System.Drawing.FontStyle.Strikeout)
						ElseIf iStyle1 = 0 And iStyle2 = 1 And iStyle3 = 0 And iStyle4 = 0 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Italic)
						ElseIf iStyle1 = 0 And iStyle2 = 1 And iStyle3 = 1 And iStyle4 = 0 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline)
						ElseIf iStyle1 = 0 And iStyle2 = 1 And iStyle3 = 0 And iStyle4 = 1 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Strikeout)
						ElseIf iStyle1 = 0 And iStyle2 = 0 And iStyle3 = 1 And iStyle4 = 0 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Underline)
						ElseIf iStyle1 = 0 And iStyle2 = 0 And iStyle3 = 1 And iStyle4 = 1 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Underline Or System.Drawing.FontStyle.Strikeout)
						ElseIf iStyle1 = 0 And iStyle2 = 0 And iStyle3 = 0 And iStyle4 = 1 Then
							.Font = New System.Drawing.Font(strFontName, iFontSize, System.Drawing.FontStyle.Strikeout)
						Else
							' A flag value other than 0 or 1 matches none of the branches above
							' and counts as off here. For example, (0,0,0,2) yields a Regular
							' font.
							.Font = New System.Drawing.Font(strFontName, iFontSize, CType(IIf(iStyle1 = 1, System.Drawing.FontStyle.Bold, 0) Or IIf(iStyle2 = 1, System.Drawing.FontStyle.Italic, 0) Or IIf(iStyle3 = 1, System.Drawing.FontStyle.Underline, 0) Or IIf(iStyle4 = 1, System.Drawing.FontStyle.Strikeout, 0), System.Drawing.FontStyle))
						End If

						strForeColor = CStr(dr.Item("F03") & "")
						If Len(strForeColor) > 0 Then
							' The four gColor results supply the alpha, red, green and blue
							' arguments of Color.FromArgb. An empty F03 keeps the default fore
							' colour.
							.ForeColor = System.Drawing.Color.FromArgb(gColorA(strForeColor), gColorR(strForeColor), gColorG(strForeColor), gColorB(strForeColor))
						End If

						strBackColor = CStr(dr.Item("P06") & "")
						If Len(strBackColor) > 0 Then
							' When the alpha part of P06 is 0, text boxes keep their default
							' background, because a TextBox does not accept a transparent
							' BackColor. All other controls become Transparent.
							If gColorA(strBackColor) = 0 Then
								If Left(strOnType, 2) <> "02" Then .BackColor = System.Drawing.Color.Transparent
							Else
								.BackColor = System.Drawing.Color.FromArgb(gColorA(strBackColor), gColorR(strBackColor), gColorG(strBackColor), gColorB(strBackColor))
							End If
						End If

						' W01 to W04 are Top, Left, Width and Height in that order. They are
						' converted with CInt and not Val, so a DBNull or text value fails and
						' that bound is skipped.
						.Top = CInt(dr.Item("W01"))
						.Left = CInt(dr.Item("W02"))
						.Width = CInt(dr.Item("W03"))
						.Height = CInt(dr.Item("W04"))

					End With
				End If

			Next

		End If
	End Sub

#End Region


End Module
