' Holds the frame model in shared module arrays (nodes, members, materials, load definitions)
' together with display settings, and runs an analysis by writing a text input file, calling
' Stiff.StiffMain, and reading the output file back into the result arrays. DoCalc numbers the
' free directions of each node with SetFreeNum and builds seven member load terms per case from
' SetCmq and SetWeightCmq. Those two use ConvertLoad for span and direction factors and the ltyp_
' routines for each load shape, and ConvertCmq then adjusts the terms for member end conditions.
' DoCalc reads Node, Memb, LoadList and the counts, so they have to be filled first. The other
' helpers convert numbers and text, split value lines, build XML strings, read XML attributes, do
' screen geometry, and restyle WinForms controls for a dark theme.
Imports System.Drawing
Imports System.Xml

Module MainModule

	''' <summary>
	''' In DoCalc, dati1(0) is the node number and dati1(1) the support code read by SetFreeNum.
	''' dati1(2..4) are forced-movement flags, datf1(0) and datf1(1) the X and Y coordinates,
	''' datf1(4) the spring value and datf1(5..6) the forced movements. datf2(case, 0..2) holds
	''' nodal loads, and resf(case, 0..3) holds results.
	''' </summary>
	Structure OneNode
		Dim dati1() As Integer
		Dim dati2() As Integer  '追加項目
		Dim datf1() As Double
		Dim datf2(,) As Double
		Dim resf(,) As Double    '結果値（数値）
	End Structure

	''' <summary>
	''' dati1(0) and dati1(1) are end node numbers, mapped through NodeIndex. dati1(2) and dati1(3)
	''' are end conditions, and dati1(5 + case) is the load-list number used in that case. dati2(1)
	''' and dati2(2) are used directly as Node indexes for geometry. datf1(7) is the self weight,
	''' datf2(case, 0..6) holds direct load terms, and resf(case, 0..6) and resf(case, 7..13) hold
	''' solver results and summed load terms.
	''' </summary>
	Structure OneMemb
		Dim dati1() As Integer
		Dim dati2() As Integer   '両端の節点番号は別にとっておく
		Dim datf1() As Double
		Dim datf2(,) As Double
		Dim resf(,) As Double    '結果値（数値）
	End Structure

	''' <summary>
	''' A material record; num is the key searched by GetMatIndex.
	''' </summary>
	Structure OneMat
		Dim num As Integer
		Dim name As String
		Dim datf() As Double
	End Structure

	''' <summary>
	''' num is the key that GetLoadIndex matches against a member's dati1(5 + case), and dir indexes
	''' LoadDir and is passed to ConvertLoad. Rows j = 0..2 of dati1 and datf1 describe up to three
	''' shapes: dati1(j, 0) is the shape code, dati1(j, 1) = 1 doubles that shape, and datf1(j,
	''' 0..4) are its parameters p1..p5. wload is a load spread over the whole span, and nload equal
	''' loads of pload are spaced evenly along it.
	''' </summary>
	Structure OneLoad
		Dim num As Integer
		Dim name As String
		Dim dir As Integer       '荷重の方向
		Dim wload As Double
		Dim pload As Double
		Dim nload As Integer     '集中荷重の数
		Dim dati1(,) As Integer
		Dim datf1(,) As Double
	End Structure

	Structure OneFile
		Dim fileTime As String
		Dim fileName As String
		Dim filePath As String
	End Structure

	''' <summary>
	''' nMatList, nLoadList and nMemb are last indexes, not counts: loops run from 0 to them, so -1
	''' means an empty list.
	''' </summary>
	Public nMatList As Integer = -1  '材料の数
	Public nLoadList As Integer = -1   '荷重の数
	Public nLoadListNum As Integer = 0   '荷重の数
	Public nMatListNum As Integer = 0   '材料の数
	Public nMemb As Integer = -1    '部材の数
	''' <summary>
	''' Last index of Node; DoCalc takes its own nNode parameter, which hides this one inside that
	''' method.
	''' </summary>
	Public nNode As Integer  '節点の数
	Public UserName(3) As String
	Public Node() As OneNode
	Public Memb() As OneMemb
	Public MatList() As OneMat
	Public LoadList() As OneLoad
	Public RecentList() As OneFile

	''' <summary>
	''' ResultVal reads this; 0 to 3 give that many decimals, and any other value gives an empty
	''' string.
	''' </summary>
	Public ValFormat As Integer = 1  '数値のフォーマット（0=整数、1=小数点一位）
	Public MomentCurve As Integer = 2
	Public DispCase As Integer = -1
	''' <summary>
	''' Compared with the zero-based case index in DoCalc; only in that case is a member's datf1(7)
	''' added through SetWeightCmq.
	''' </summary>
	Public WeightCase As Integer = 0 '自重を考慮する荷重番号
	Private XmlCode As Integer = 1
	''' <summary>
	''' Set by DoCalc after a successful run to the largest absolute value among the first three
	''' member results over all active cases.
	''' </summary>
	Public MaxMoment As Double
	Public prev_stat As Integer
	Public prev_width As Integer
	Public prev_height As Integer
	Public prev_left As Integer
	Public prev_top As Integer
	Public prev_zoom As Integer
	Public prev_style As Integer
	''' <summary>
	''' DoCalc sets both to files in the temp folder: StiffInput is written before Stiff.StiffMain
	''' runs and StiffOutput is read after it.
	''' </summary>
	Public StiffInput As String
	Public StiffOutput As String

	Private Const TAG_RECORD As String = "Record"
	Private Const TAG_TITLE As String = "Name"
	Private Const STR_INDENT As String = "  "
	Public Const MAX_LOAD_SHAPE As Integer = 2
	Public Const MAX_LOAD_LIST As Integer = 50
	Public Const MAX_CMQ_TYPE As Integer = 16
	Public Const MAX_MAT_LIST As Integer = 50
	Public Const A_MAT_DATF As Integer = 7
	Public dark_mode As Integer

	''' <summary>
	''' The position of each label matches the nDir codes tested in ConvertLoad: 0 and 1 for base Y,
	''' 2 and 3 for base X, 4 and 5 for member y.
	''' </summary>
	Public LoadDir() As String = _
	{"基準Y軸正方向", "基準Y軸負方向", _
	 "基準X軸正方向", "基準X軸負方向", _
	 "部材y軸正方向", "部材y軸負方向"}

	''' <summary>
	''' Filled by SetCmqDef, with rows 0..MAX_CMQ_TYPE + 5. In every row it sets, column 0 holds the
	''' number of entries that follow, and columns 1 onward hold indexes into dis_inp1 and dis_inp2.
	''' </summary>
	Public load_def(MAX_CMQ_TYPE + 5, 5) As Integer
	''' <summary>
	''' Indexes 0 to MAX_LOAD_SHAPE * 5, that is 0..10; SetCmqDef gives each slot a field label here
	''' and a unit in dis_inp2.
	''' </summary>
	Public dis_inp1(MAX_LOAD_SHAPE * 5) As String
	Public dis_inp2(MAX_LOAD_SHAPE * 5) As String
	Public cmq_list(MAX_CMQ_TYPE) As Integer
	''' <summary>
	''' Background colours applied by setTextBox, setComboBox and setButton.
	''' </summary>
	Public dark_color2 As Color = Color.FromArgb(64, 64, 64)
	Public dark_color3 As Color = Color.FromArgb(48, 48, 48)
	Public dark_link_color = Color.FromArgb(0, 160, 233)
	Public Const urlRoot As String = "https://www.vendor.example/ez2d/"

	''' <summary>
	''' nNode and nMemb are last indexes. LoadFlag(case, 0) enables node loads, LoadFlag(case, 1)
	''' enables member loads, and LoadFlag(case, 2) marks the case as active. NodeIndex maps a node
	''' number to its Node index. The method returns 1 only when Stiff.StiffMain returns a positive
	''' value and the output has been read; otherwise it returns 0.
	''' </summary>
	Public Function DoCalc(nNode As Integer, nMemb As Integer, ByVal LoadFlag(,) As Integer, _
						   MaxLoad As Integer, NodeIndex() As Integer, MaxNode As Integer, _
						   nSupBane As Integer, Optional nDisp As Integer = 0) As Integer
		Dim stiffrtn = 0

		StiffInput = GetWorkDir() + "Stiff1.Txt"
		StiffOutput = GetWorkDir() + "Stiff2.Txt"

		' File.OpenWrite does not truncate, so an older, longer file would otherwise leave
		' trailing text after the new data.
		If System.IO.File.Exists(StiffInput) Then
			System.IO.File.Delete(StiffInput)
		End If

		Dim fstm As System.IO.FileStream = System.IO.File.OpenWrite(StiffInput)
		Dim w As New System.IO.StreamWriter(fstm)

		Dim i, j, k As Integer
		Dim sbuf As String
		Dim nLoad1 As Integer = 0
		' Counts the active cases for the header line.
		For i = 0 To MaxLoad
			If LoadFlag(i, 2) > 0 Then
				nLoad1 += 1
			End If
		Next i

		' The header writes counts as last index + 1, so nNode = 4 becomes 5.
		sbuf = CStr(nNode + 1) + " " + CStr(nMemb + 1) + " " + _
		CStr(nLoad1) + " " + CStr(nSupBane) + " " _
		+ CStr(nDisp) + " " + CStr(MaxNode)
		w.WriteLine(sbuf)
		' freeNode(i, j) is the number of node i's free direction j (0 = X, 1 = Y, 2 = rotation),
		' or 0 when that direction is fixed. nFree carries the running number from node to node,
		' and the table is reused for loads, springs, forced movements and reading results.
		Dim freeNode(nNode, 2) As Integer
		Dim freeNum(2) As Integer
		Dim nFree As Integer = 0
		Dim valx, valy As Double

		'節点データの出力
		For i = 0 To nNode
			For j = 0 To 2
				freeNode(i, j) = 0
			Next j

			sbuf = CStr(Node(i).dati1(0))
			sbuf = sbuf + " " + Node(i).datf1(0).ToString("F1") + " " + Node(i).datf1(1).ToString("F1")
			' With nDisp = 0 no forced-movement flags are passed, so only the support code decides
			' which directions are free.
			If nDisp = 0 Then
				nFree = SetFreeNum(Node(i).dati1(1), nFree, freeNum)
			Else
				nFree = SetFreeNum(Node(i).dati1(1), nFree, freeNum, _
								   Node(i).dati1(2), Node(i).dati1(3), Node(i).dati1(4))
			End If
			For j = 0 To 2
				freeNode(i, j) = freeNum(j)
				sbuf = sbuf + " " + CStr(freeNode(i, j))
			Next j
			w.WriteLine(sbuf)
		Next i

		'部材データの出力
		For i = 0 To nMemb
			' Member line: 1-based index, end node numbers, then datf1 values 0, 1, 2, 4 and 3 in
			' that order (4 is written before 3) with up to two decimals, then both end codes.
			sbuf = CStr(i + 1) + " " + CStr(Memb(i).dati1(0)) + " " +
				   CStr(Memb(i).dati1(1))
			sbuf = sbuf + " " + FloatToStr(Memb(i).datf1(0), 2) + " " +
				   FloatToStr(Memb(i).datf1(1), 2)
			sbuf = sbuf + " " + FloatToStr(Memb(i).datf1(2), 2) + " " +
				   FloatToStr(Memb(i).datf1(4), 2)
			sbuf = sbuf + " " + FloatToStr(Memb(i).datf1(3), 2)
			sbuf = sbuf + " " + CStr(Memb(i).dati1(2)) + " " +
				   CStr(Memb(i).dati1(3))
			' A spring value is written only for end code 2, scaled by 1000 and rounded to a whole
			' number: datf1(5) = 0.5 gives 500.
			If Memb(i).dati1(2) <> 2 Then
				valx = 0.0
			Else
				valx = 1000.0 * Memb(i).datf1(5)
			End If
			If Memb(i).dati1(3) <> 2 Then
				valy = 0.0
			Else
				valy = 1000.0 * Memb(i).datf1(6)
			End If
			sbuf = sbuf + " " + FloatToStr(valx, 1) + " " + FloatToStr(valy, 1)
			w.WriteLine(sbuf)
		Next i

		'バネ支点の出力
		If nSupBane > 0 Then
			For i = 0 To nNode
				If Node(i).dati1(1) = 4 Then
					sbuf = CStr(freeNode(i, 1))
					sbuf = sbuf + " " + FloatToStr(10.0 * Node(i).datf1(4), 0)
					w.WriteLine(sbuf)
				End If
			Next i
		End If

		'強制変位の出力
		If nDisp > 0 Then
			For i = 0 To nNode
				For j = 0 To 1
					If Node(i).dati1(2 + j) > 0 Then
						sbuf = CStr(freeNode(i, j))
						sbuf = sbuf + " " + FloatToStr(0.1 * Node(i).datf1(5 + j), 0)
						w.WriteLine(sbuf)
					End If
				Next j
			Next i
		End If

		'荷重データの出力
		Dim cmq1() As Double = New Double(6) {}
		Dim cmq2() As Double = New Double(6) {}
		Dim nLoad As Integer
		For nLoad = 0 To MaxLoad
			' Only the cases counted in the header are written, so the solver reads each of them.
			If LoadFlag(nLoad, 2) <> 0 Then
				' Case header line: the node-load flag and the member-load flag.
				sbuf = CStr(LoadFlag(nLoad, 0)) + " " + CStr(LoadFlag(nLoad, 1))
				w.WriteLine(sbuf)
				If LoadFlag(nLoad, 0) > 0 Then
					For i = 0 To nNode
						' Loads of 0.01 or less, or on a fixed direction, are skipped. A Y load is
						' also skipped unless the support code is 0, and a moment is written as
						' -100 times the stored value.
						If System.Math.Abs(Node(i).datf2(nLoad, 0)) > 0.01 And _
							freeNode(i, 0) > 0 Then
							sbuf = CStr(freeNode(i, 0))
							sbuf = sbuf + " " + FloatToStr(Node(i).datf2(nLoad, 0), 2)
							w.WriteLine(sbuf)
						End If
						If System.Math.Abs(Node(i).datf2(nLoad, 1)) > 0.01 And _
							freeNode(i, 1) > 0 And Node(i).dati1(1) = 0 Then
							sbuf = CStr(freeNode(i, 1))
							sbuf = sbuf + " " + FloatToStr(Node(i).datf2(nLoad, 1), 2)
							w.WriteLine(sbuf)
						End If
						If System.Math.Abs(Node(i).datf2(nLoad, 2)) > 0.01 And _
							freeNode(i, 2) > 0 Then
							sbuf = CStr(freeNode(i, 2))
							sbuf = sbuf + " " + _
								   FloatToStr(-100.0 * Node(i).datf2(nLoad, 2), 2)
							w.WriteLine(sbuf)
						End If
					Next i
				End If
				If LoadFlag(nLoad, 1) > 0 Then
					For i = 0 To nMemb
						' valx is reused here as the sum of the absolute direct terms for this
						' member and case.
						valx = 0.0
						For j = 0 To 6
							valx = valx + System.Math.Abs(Memb(i).datf2(nLoad, j))
						Next j

						' A member line is written when it has direct terms, a load-list entry for
						' this case, or self weight in WeightCase.
						Dim ok As Boolean = False
						If valx > 0.01 Or Memb(i).dati1(5 + nLoad) > 0 Or
							(Memb(i).datf1(7) > 0.01 And nLoad = WeightCase) Then
							ok = True
						End If
						If ok Then
							For j = 0 To 6
								cmq1(j) = 0.0
							Next j
							If valx > 0.01 Then
								For j = 0 To 6
									cmq1(j) = Memb(i).datf2(nLoad, j)
								Next j
							End If
							' resf(nLoad, 7..13) keeps the running sum before ConvertCmq changes
							' cmq1. It is written only when a load-list entry or self weight is
							' added, so direct terms alone leave those slots as they were.
							If Memb(i).dati1(5 + nLoad) > 0 Then
								cmq2 = SetCmq(i, nLoad)
								For j = 0 To 6
									cmq1(j) += cmq2(j)
									Memb(i).resf(nLoad, 7 + j) = cmq1(j)
								Next j
							End If
							If Memb(i).datf1(7) > 0.01 And nLoad = WeightCase Then
								cmq2 = SetWeightCmq(i, Memb(i).datf1(7))
								For j = 0 To 6
									cmq1(j) += cmq2(j)
									Memb(i).resf(nLoad, 7 + j) = cmq1(j)
								Next j
							End If
							' ConvertCmq changes cmq1 in place for the member's end conditions, so
							' the written values differ from those kept in resf.
							ConvertCmq(i, cmq1)
							sbuf = CStr(i + 1)
							For j = 0 To 6
								sbuf = sbuf + " " + cmq1(j).ToString("F2")
							Next j
							w.WriteLine(sbuf)
						End If
					Next i
				End If
			End If
		Next nLoad

		' The stream is flushed and closed before the solver call, so the whole file is on disk
		' when Stiff.StiffMain runs.
		w.Flush()
		fstm.Close()

		' Eleven slots, matching nIndex = 10 in the member-line LineToVal call.
		Dim buf As Double() = New Double(10) {}
		Dim rtn As Integer = Stiff.StiffMain()

		' The output is read in the order the input was written: for each active case, one line
		' per member and then one line per node.
		If rtn > 0 Then
			MaxMoment = 0.0
			Dim res As System.IO.StreamReader = System.IO.File.OpenText(StiffOutput)
			For nLoad = 0 To MaxLoad
				If LoadFlag(nLoad, 2) <> 0 Then
					For i = 0 To nMemb
						sbuf = res.ReadLine()
						' buf(0..6) go to resf(nLoad, 0..6); only buf(0..2) can raise MaxMoment.
						LineToVal(sbuf, buf, k, 10)
						For j = 0 To 6
							Memb(i).resf(nLoad, j) = buf(j)
							If j < 3 Then
								If (System.Math.Abs(buf(j)) > MaxMoment) Then
									MaxMoment = System.Math.Abs(buf(j))
								End If
							End If
						Next j
						' For end j, buf(7 + 2j) and buf(8 + 2j) are added to that end node's
						' resf(nLoad, 2) and resf(nLoad, 3). This happens only where the direction
						' is fixed, or for Y where the support code is above 0. For example, j = 1
						' uses buf(9) and buf(10). The slots are added to, not set, so they hold
						' the per-node sum only if they start at zero.
						For j = 0 To 1
							k = NodeIndex(Memb(i).dati1(j))
							If (freeNode(k, 0) = 0) Then
								Node(k).resf(nLoad, 2) += buf(7 + 2 * j)
							End If
							If (freeNode(k, 1) = 0 Or Node(k).dati1(1) > 0) Then
								Node(k).resf(nLoad, 3) += buf(8 + 2 * j)
							End If
						Next j
					Next i
					For i = 0 To nNode
						sbuf = res.ReadLine()
						' Each node line gives two values, stored times 10 in resf(nLoad, 0) and
						' resf(nLoad, 1).
						LineToVal(sbuf, buf, k, 2)
						For j = 0 To 1
							Node(i).resf(nLoad, j) = 10 * buf(j)
						Next j
					Next i
				End If
			Next nLoad
			res.Close()

			stiffrtn = 1
		End If

		' The output file is removed on every path, while StiffInput stays until the next call.
		If System.IO.File.Exists(StiffOutput) Then
			System.IO.File.Delete(StiffOutput)
		End If

		Return stiffrtn
	End Function

	''' <summary>
	''' Sets freeNum to 1 for each free direction: support 0 frees all three, 1 frees only rotation,
	''' 2 frees X and rotation, 4 frees Y and rotation, and any other code frees none. Flags then
	''' free X or Y, or fix rotation. The free directions get consecutive numbers after oldNum, and
	''' the last one is returned. Example: oldNum = 5, sup = 2 gives freeNum = {6, 0, 7} and returns
	''' 7.
	''' </summary>
	Private Function SetFreeNum(ByVal sup As Integer, _
							   ByVal oldNum As Integer, _
							   ByRef freeNum() As Integer, _
							   Optional ByVal dispx As Integer = 0, _
							   Optional ByVal dispy As Integer = 0, _
							   Optional ByVal rotate As Integer = 0) As Integer
		Dim i As Integer
		Dim newNum As Integer

		For i = 0 To 2
			freeNum(i) = 0
		Next i
		Select Case sup
			Case 0
				freeNum(0) = 1
				freeNum(1) = 1
				freeNum(2) = 1
			Case 1
				freeNum(2) = 1
			Case 2
				freeNum(0) = 1
				freeNum(2) = 1
			Case 4
				freeNum(1) = 1
				freeNum(2) = 1
			Case Else
		End Select
		If dispx > 0 Then
			freeNum(0) = 1
		End If
		If dispy > 0 Then
			freeNum(1) = 1
		End If
		If rotate > 0 Then
			freeNum(2) = 0
		End If
		newNum = oldNum
		For i = 0 To 2
			If freeNum(i) > 0 Then
				newNum = newNum + 1
				freeNum(i) = newNum
			End If
		Next i

		Return newNum
	End Function

	''' <summary>
	''' Builds the seven load terms for member m in case nLoad from the LoadList entry whose num
	''' equals dati1(5 + nLoad). When there is no such entry it returns zeros. The ltyp_ routines
	''' add into c0(1..5), leaving c0(0) unused, and these are shifted into r(0..4) before the wload
	''' and pload terms are added.
	''' </summary>
	Private Function SetCmq(ByVal m As Integer, ByVal nLoad As Integer) As Double()
		Dim i, j, nDiv As Integer
		Dim r() As Double = New Double(6) {}
		Dim nIndex = GetLoadIndex(Memb(m).dati1(5 + nLoad))

		If nIndex < 0 Then
			Return r
		Else
			Dim nDir = LoadList(nIndex).dir
			Dim al, cs, sn As Double
			' al is the span, and sn is passed to each ltyp_ call as its ry factor, so every
			' shape's intensity is scaled by it.
			ConvertLoad(m, nDir, al, cs, sn)

			Dim c0() As Double = New Double(5) {}
			For i = 0 To 5
				c0(i) = 0.0
			Next i

			For j = 0 To 2
				' Shape code 0 in a row means that row is empty.
				If LoadList(nIndex).dati1(j, 0) <> 0 Then
					Dim p1 As Double = LoadList(nIndex).datf1(j, 0)
					Dim p2 As Double = LoadList(nIndex).datf1(j, 1)
					Dim p3 As Double = LoadList(nIndex).datf1(j, 2)
					Dim p4 As Double = LoadList(nIndex).datf1(j, 3)
					Dim p5 As Double = LoadList(nIndex).datf1(j, 4)
					Dim c1() As Double = c0.Clone()

					Select Case LoadList(nIndex).dati1(j, 0)
						' Code 1 puts one load at midspan, code 2 two loads at the third points,
						' and code 4 loads p3 at p1 and p4 at p1 + p2.
						Case 1
							ltyp_10(al, al / 2, al / 2, 0, p1, 0, c0, sn)
						Case 2
							ltyp_10(al, al / 3, al / 3, al / 3, p1, p1, c0, sn)
						Case 3
							' Code 3 spaces nDiv equal loads at al / (nDiv + 1), with nDiv
							' defaulting to 3. For example, al = 6 and p2 = 2 put loads at 2 and
							' 4.
							nDiv = CInt(p2)
							If nDiv <= 0 Then
								nDiv = 3
							End If
							p3 = al / (nDiv + 1)
							p4 = 0.0
							For i = 1 To nDiv
								p4 = p4 + p3
								ltyp_10(al, p4, al - p4, 0, p1, 0, c0, sn)
							Next i
						Case 4
							ltyp_10(al, p1, p2, al - p1 - p2, p3, p4, c0, sn)
						Case 5
							ltyp_20(0, al, 0, al, 0, p1, p1, p2, c0, sn)
						Case 6
							ltyp_20(1, al, 0, al, 0, p1, p2, p3, c0, sn)
						Case 7
							ltyp_20(1, al, p1, p2, al - p1 - p2, p3, p4, p5, c0, sn)
						Case 8
							ltyp_30(0, al, 0, al, 0, al / 2, al / 2, p1, c0, sn)
						Case 9
							ltyp_30(1, al, 0, al, 0, p1, p2, p3, c0, sn)
						Case 10
							' When one of the two lengths p2 or p3 is near zero, the shape becomes
							' a single straight ramp handled by ltyp_20; otherwise ltyp_30 places
							' the peak p2 into a loaded length of p2 + p3.
							If p2 < 0.001 Then
								ltyp_20(1, al, p1, p3, al - p1 - p3, p4, 0, p5, c0, sn)
							ElseIf p3 < 0.001 Then
								ltyp_20(1, al, p1, p2, al - p1 - p2, 0, p4, p5, c0, sn)
							Else
								ltyp_30(1, al, p1, p2 + p3, al - p1 - p2 - p3, p2, p4, p5, c0, sn)
							End If
						Case 11
							ltyp_40(0, al, 0, al, 0, p1, p1, p1, p1, p2, c0, sn)
						Case 12
							ltyp_40(1, al, 0, al, 0, p1, p2, p3, p4, p5, c0, sn)
						Case 13
							Dim w0 As Double
							' w0 is the point load added at midspan after the two triangles. For
							' example, al = 4, p1 = 1, p2 = 1 gives w0 = (2 - 1) × 1 = 1.
							w0 = (p1 * (al / 2.0) - (al * al) / 16) * p2
							ltyp_30(0, al, 0, al / 2, al / 2, al / 4, al / 4, p2, c0, sn)
							ltyp_30(0, al, al / 2, al / 2, 0, al / 4, al / 4, p2, c0, sn)
							ltyp_10(al, al / 2, al / 2, 0, w0, 0, c0, sn)
						Case 14
							Dim w0 As Double
							' The same pattern as code 13, with the split at p1 instead of
							' midspan.
							w0 = (p2 * (al / 2.0) - (p1 * p1) / 8 - (al - p1) * (al - p1) / 8) * p3
							ltyp_30(0, al, 0, p1, al - p1, p1 / 2, p1 / 2, p3, c0, sn)
							ltyp_30(0, al, p1, al - p1, 0, (al - p1) / 2, (al - p1) / 2, p3, c0, sn)
							ltyp_10(al, p1, al - p1, 0, w0, 0, c0, sn)
						Case 15
							Dim w0 As Double
							w0 = (p1 * (al / 3.0) - (al * al) / 36) * p2
							ltyp_30(0, al, 0, al / 3, al * 2 / 3, al / 6, al / 6, p2, c0, sn)
							ltyp_30(0, al, al / 3, al / 3, al / 3, al / 6, al / 6, p2, c0, sn)
							ltyp_30(0, al, al * 2 / 3, al / 3, 0, al / 6, al / 6, p2, c0, sn)
							ltyp_10(al, al / 3, al / 3, al / 3, w0, w0, c0, sn)
						Case 16
							Dim w0, w1 As Double
							w0 = (p3 * (p1 + p2) / 2 - p1 * p1 / 8 - p2 * p2 / 8) * p4
							w1 = (p3 * (al - p1) / 2 - p2 * p2 / 8 - (al - p1 - p2) * (al - p1 - p2) / 8) * p4
							ltyp_30(0, al, 0, p1, al - p1, p1 / 2, p1 / 2, p4, c0, sn)
							ltyp_30(0, al, p1, p2, al - p1 - p2, p2 / 2, p2 / 2, p4, c0, sn)
							ltyp_30(0, al, p1 + p2, al - p1 - p2, 0, (al - p1 - p2) / 2, (al - p1 - p2) / 2, p4, c0, sn)
							ltyp_10(al, p1, p2, al - p1 - p2, w0, w1, c0, sn)
						Case Else
					End Select

					' A second flag of 1 (both sides) doubles what this shape added, kept apart
					' from the earlier shapes in c1.
					If LoadList(nIndex).dati1(j, 1) = 1 Then
						' Example: c1(1) = 3 and this shape raised c0(1) to 5, so the result is 2
						' × 5 - 3 = 7, which is 3 plus twice the 2 added.
						For i = 1 To 5
							c0(i) = c0(i) * 2 - c1(i)
						Next i
					End If
				End If
			Next j

			For i = 0 To 4
				r(i) = c0(i + 1)
			Next i

			Dim wl As Double = LoadList(nIndex).wload
			' A load of wl over the whole span uses the fixed-end set: -wl·al²/12, +wl·al²/12,
			' wl·al²/8, and wl·al/2 at each end.
			If System.Math.Abs(wl) > 0.01 Then
				r(0) = r(0) - sn * wl * al * al / 12
				r(1) = r(1) + sn * wl * al * al / 12
				r(2) = r(2) + sn * wl * al * al / 8
				r(3) = r(3) + sn * wl * al / 2
				r(4) = r(4) + sn * wl * al / 2
			End If

			wl = LoadList(nIndex).pload
			nDiv = LoadList(nIndex).nload

			' nDiv equal loads wl at spacing al / (nDiv + 1). Each adds -P·x1·x2²/al² and
			' +P·x1²·x2/al², half of P times the shorter distance at midspan, and end shares
			' P·x2/al and P·x1/al. With al = 6 and nDiv = 2, the loads sit at 2 and 4.
			If nDiv > 0 And System.Math.Abs(wl) > 0.01 Then
				Dim span As Double = al / (nDiv + 1)
				Dim x1, x2 As Double
				x1 = 0.0
				For i = 1 To nDiv
					x1 = x1 + span
					x2 = al - x1
					r(0) = r(0) - sn * wl * x1 * x2 * x2 / (al * al)
					r(1) = r(1) + sn * wl * x1 * x1 * x2 / (al * al)
					If x1 > x2 Then
						r(2) = r(2) + 0.5 * sn * wl * x2
					Else
						r(2) = r(2) + 0.5 * sn * wl * x1
					End If
					r(3) = r(3) + sn * wl * x2 / al
					r(4) = r(4) + sn * wl * x1 / al
				Next i
			End If

			' cs comes from ConvertLoad; for a horizontal member loaded in base Y it stays 0, so
			' these two terms are 0.
			r(5) = cs * r(3)
			r(6) = cs * r(4)

			Return r
		End If
	End Function

	''' <summary>
	''' Uses direction 1 (base Y negative) for self weight w over the whole span. For a vertical
	''' member ConvertLoad gives sn = 0, so only the last two terms get cs·w·al/2. For example, w =
	''' 2, al = 3 and cs = 1 give 3 each.
	''' </summary>
	Private Function SetWeightCmq(ByVal m As Integer, ByVal w As Double) As Double()
		Dim cmq(6) As Double
		Dim al, cs, sn As Double

		ConvertLoad(m, 1, al, cs, sn)

		cmq(0) -= sn * w * al * al / 12
		cmq(1) += sn * w * al * al / 12
		cmq(2) += sn * w * al * al / 8
		cmq(3) += sn * w * al / 2
		cmq(4) += sn * w * al / 2
		If System.Math.Abs(sn) < 0.01 Then
			cmq(5) += cs * w * al / 2
			cmq(6) += cs * w * al / 2
		Else
			cmq(5) += cs * cmq(3)
			cmq(6) += cs * cmq(4)
		End If

		Return cmq
	End Function

	''' <summary>
	''' span is 0.01 times the distance between the member's end nodes. rx and ry start at 0 and 1,
	''' and directions 4 and 5 keep those values. Horizontal and vertical members get ±1 or 0 by
	''' load direction and member sense, and nDir 0 on horizontal or 2 on vertical flips ry.
	''' Inclined members use t = Atan2: ry is -sin t for X loads or cos t for Y loads, negated for 0
	''' and 2, and rx is tan t. For example, (0,0) to (100,100) with nDir 1 gives span ≈ 1.414, ry ≈
	''' 0.707, rx = 1.
	''' </summary>
	Private Sub ConvertLoad(ByVal m As Integer, ByVal nDir As Integer, ByRef span As Double, _
							ByRef rx As Double, ByRef ry As Double)
		Dim x1, y1, x2, y2 As Double

		x1 = Node(Memb(m).dati2(1)).datf1(0)
		y1 = Node(Memb(m).dati2(1)).datf1(1)
		x2 = Node(Memb(m).dati2(2)).datf1(0)
		y2 = Node(Memb(m).dati2(2)).datf1(1)
		span = 0.01 * System.Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))

		rx = 0.0
		ry = 1.0
		If nDir = 4 Or nDir = 5 Then
		ElseIf System.Math.Abs(y2 - y1) < 0.1 Then
			If nDir = 2 Or nDir = 3 Then
				If x2 > x1 Then
					rx = 1.0
				Else
					rx = -1.0
				End If
				ry = 0.0
			Else
				If x2 > x1 Then
					ry = 1.0
				Else
					ry = -1.0
				End If
			End If
			If nDir = 0 Then
				ry = ry * -1.0
			End If
		ElseIf System.Math.Abs(x2 - x1) < 0.1 Then
			If nDir = 0 Or nDir = 1 Then
				If y2 > y1 Then
					rx = 1.0
				Else
					rx = -1.0
				End If
				ry = 0.0
			Else
				If y2 > y1 Then
					ry = -1.0
				Else
					ry = 1.0
				End If
			End If
			If nDir = 2 Then
				ry = ry * -1.0
			End If
		Else
			Dim t As Double = System.Math.Atan2(y2 - y1, x2 - x1)
			If nDir = 2 Or nDir = 3 Then
				ry = -System.Math.Sin(t)
			Else
				ry = System.Math.Cos(t)
			End If
			If nDir = 0 Or nDir = 2 Then
				ry = ry * -1.0
			End If
			rx = System.Math.Tan(t)
		End If
	End Sub

	''' <summary>
	''' Adjusts the end terms for end codes dati1(2) and dati1(3). Both 0 only add the shear from
	''' the end moments. If either end is 2, rotational springs K = 100000 × datf1(5 or 6) are used,
	''' and any end not coded 2 gets K = 0. If neither end is 2 but one is 1, the moment at that end
	''' is released.
	''' </summary>
	Private Sub ConvertCmq(ByVal m As Integer, ByRef cmq() As Double)
		Dim x1, y1, x2, y2, al As Double

		x1 = Node(Memb(m).dati2(1)).datf1(0)
		y1 = Node(Memb(m).dati2(1)).datf1(1)
		x2 = Node(Memb(m).dati2(2)).datf1(0)
		y2 = Node(Memb(m).dati2(2)).datf1(1)
		al = 0.01 * System.Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))

		If Memb(m).dati1(2) = 0 And Memb(m).dati1(3) = 0 Then
			cmq(3) = cmq(3) - (cmq(0) + cmq(1)) / al
			cmq(4) = cmq(4) + (cmq(0) + cmq(1)) / al
		Else
			Dim Mq As Double
			If Memb(m).dati1(2) = 2 Or Memb(m).dati1(3) = 2 Then
				Dim EI As Double = Memb(m).datf1(0) * Memb(m).datf1(4)
				EI = 1000 * EI / (100 * al)
				Dim K1, K2 As Double
				K1 = 0.0
				K2 = 0.0
				If Memb(m).dati1(2) = 2 Then K1 = 100000 * Memb(m).datf1(5)
				If Memb(m).dati1(3) = 2 Then K2 = 100000 * Memb(m).datf1(6)
				Dim a11 As Double
				Dim a22 As Double
				Dim a12 As Double
				Dim ang As Double
				Dim Mq1 As Double
				Dim Mq2 As Double
				cmq(3) = cmq(3) - (cmq(0) + cmq(1)) / al
				cmq(4) = cmq(4) + (cmq(0) + cmq(1)) / al
				' One spring end with the other end at 0 takes the share 4EI / (4EI + K) of that
				' end's moment and carries half of it to the far end. Any other combination with a
				' 2, including 2 at both ends or 2 with 1, is solved as a 2×2 system.
				If Memb(m).dati1(2) = 2 And Memb(m).dati1(3) = 0 Then
					Mq1 = -cmq(0) * (4 * EI / (4 * EI + K1))
					Mq2 = Mq1 / 2
				ElseIf Memb(m).dati1(2) = 0 And Memb(m).dati1(3) = 2 Then
					Mq2 = -cmq(1) * (4 * EI / (4 * EI + K2))
					Mq1 = Mq2 / 2
				Else
					a11 = 4 * EI + K1
					a22 = 4 * EI + K2
					a12 = 2 * EI
					ang = 100 * ((a22 * cmq(0) - a12 * cmq(1)) / (a11 * a22 - a12 * a12))
					Mq2 = 100 * ((a11 * a12 * cmq(1) - a12 * a12 * cmq(0)) / _
						(a11 * a22 * a12 - a12 * a12 * a12))
					Mq1 = -(4 * EI * ang + 2 * EI * Mq2) / 100
					Mq2 = -(2 * EI * ang + 4 * EI * Mq2) / 100
				End If
				cmq(0) += Mq1
				cmq(1) += Mq2
				cmq(3) = cmq(3) - (Mq1 + Mq2) / al
				cmq(4) = cmq(4) + (Mq1 + Mq2) / al
			Else
				If Memb(m).dati1(2) = 1 Or Memb(m).dati1(3) = 1 Then
					cmq(3) = cmq(3) - (cmq(0) + cmq(1)) / al
					cmq(4) = cmq(4) + (cmq(0) + cmq(1)) / al
					' Both ends at 1 zero both moments after the shear update.
					If Memb(m).dati1(2) + Memb(m).dati1(3) = 2 Then
						cmq(0) = 0
						cmq(1) = 0
					ElseIf Memb(m).dati1(2) = 1 Then
						' Left pin: releases the left moment, carries half to the right and shifts
						' the shears by 1.5·Mq/al. Example: cmq(0) = -10, cmq(1) = 10, al = 5
						' gives cmq(1) = 15, cmq(0) = 0, and shears shifted by 3.
						Mq = -cmq(0)
						cmq(1) += Mq / 2
						cmq(0) = 0
						cmq(3) = cmq(3) - 1.5 * Mq / al
						cmq(4) = cmq(4) + 1.5 * Mq / al
					Else
						Mq = cmq(1)
						cmq(0) -= Mq / 2
						cmq(1) = 0
						cmq(3) = cmq(3) + 1.5 * Mq / al
						cmq(4) = cmq(4) - 1.5 * Mq / al
					End If
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Adds a load over length b, with gap a before it and gap c after it, whose intensity goes
	''' from awl·w to bwl·w, into c0(1..5). The load is split into a uniform part of the smaller
	''' intensity and a triangle for the rest. For example, y1 = 3 and y2 = 5 add a uniform 3, then
	''' a rising triangle of height 2.
	''' </summary>
	Private Sub ltyp_00(ByVal al As Double, ByVal a As Double, ByVal b As Double, ByVal c As Double, _
										   ByVal awl As Double, ByVal bwl As Double, ByVal w As Double, _
										   ByRef c0() As Double, Optional ByVal ry As Double = 1.0)
		Dim flgw As Integer = 0
		Dim x1, x2, x3, y1, y2, mn, wa As Double, wmin As Double
		Dim dw As Double
		' A loaded length under 0.001, or a start or end gap beyond al, adds nothing.
		If a + b < 0.001 Or a > al Or c > al Then Exit Sub
		If b < 0.001 Then Exit Sub

		w = w * ry
		x1 = a
		x2 = b
		x3 = c
		y1 = awl
		y2 = bwl
		If a < 0.001 Then
			x1 = 0.0
			x2 = a + b
			If bwl > awl Then
				y1 = awl - (bwl - awl) * a / b
			Else
				y1 = bwl + (awl - bwl) * (a + b) / b
			End If
		End If
		If c < 0.001 Then
			x3 = 0.0
			x2 = x2 + c
			If bwl > awl Then
				y2 = awl + (bwl - awl) * (b + c) / b
			Else
				y2 = bwl - (awl - bwl) * c / b
			End If
		End If
		y1 = y1 * w
		y2 = y2 * w

		' For a negative w the heights are made positive and flgw restores the sign when wa is
		' set.
		If w < 0.001 Then
			flgw += 1
			y1 = -y1
			y2 = -y2
		End If

		If y1 < y2 Then
			wmin = y1
		Else
			wmin = y2
		End If

		If wmin > 0.001 Then
			Dim p2 As Double
			wa = wmin
			p2 = x1 + x2
			Dim p3 As Double
			p3 = x2 + x3
			mn = al / 2
			If flgw > 0 Then wa = -wa
			c0(1) = c0(1) - 0.083 * wa * (p3 * p3 * p3 * (al + 3 * x1) - x3 * x3 * x3 * (al + 3 * p2)) / (al * al)
			c0(2) = c0(2) + 0.083 * wa * (p2 * p2 * p2 * (al + 3 * x3) - x1 * x1 * x1 * (al + 3 * p3)) / (al * al)
			c0(4) = c0(4) + 0.5 * wa * x2 * (x2 + 2 * x3) / al
			c0(5) = c0(5) + 0.5 * wa * x2 * (x2 + 2 * x1) / al

			If mn <= x1 Then
				c0(3) = c0(3) + 0.5 * wa * x2 * (x3 + 0.5 * x2)
			ElseIf mn <= x1 + x2 Then
				c0(3) = c0(3) + 0.5 * wa * x2 * (x3 + 0.5 * x2) - 0.5 * wa * x2 * (mn - x1) * (mn - x1) / x2
			Else
				c0(3) = c0(3) + 0.5 * wa * x2 * (x1 + 0.5 * x2)
			End If
			' After the uniform part, only the difference between the two heights remains for the
			' triangle step below; equal heights leave nothing.
			dw = y1 - y2
			If dw > 0.001 Then
				y1 = y1 - y2
				y2 = 0.0
			ElseIf dw < -0.001 Then
				y2 = y2 - y1
				y1 = 0.0
			Else
				y1 = 0.0
				y2 = 0.0
			End If
		End If

		If y1 < 0.001 And y2 < 0.001 Then
		ElseIf y2 > y1 Then
			If flgw = 0 Then
				wa = y2
			Else
				wa = -y2
			End If
			Dim p4 As Double
			p4 = 0.5 * wa * x2
			c0(1) = c0(1) - 0.0167 * wa * x2 * (10 * x3 * x3 * (3 * x1 + 2 * x2) + x2 * x2 * (10 * x3 + 5 * x1 + 2 * x2) + 20 * x1 * x2 * x3) / (al * al)
			c0(2) = c0(2) + 0.0167 * wa * x2 * (10 * x1 * x1 * (3 * x3 + 2 * x2) + x2 * x2 * (15 * x3 + 10 * x1 + 3 * x2) + 40 * x1 * x2 * x3) / (al * al)
			Dim vl As Double
			vl = 0.333 * p4 * (3 * x3 + x2) / al
			Dim vr As Double
			vr = 0.333 * p4 * (3 * x1 + 2 * x2) / al
			mn = al / 2
			Dim dx As Double
			dx = mn - x1
			If mn < x1 Then
				c0(3) = c0(3) + vl * mn
			ElseIf mn < x1 + x2 Then
				c0(3) = c0(3) + vl * mn - 0.333 * p4 * dx * dx * dx / (x2 * x2)
			Else
				c0(3) = c0(3) + vr * mn
			End If
			c0(4) = c0(4) + vl
			c0(5) = c0(5) + vr
		Else
			If flgw = 0 Then
				wa = y1
			Else
				wa = -y1
			End If
			Dim p4 As Double
			p4 = 0.5 * wa * x2
			c0(1) = c0(1) - 0.0167 * wa * x2 * (10 * x3 * x3 * (3 * x1 + 2 * x2) + x2 * x2 * (15 * x1 + 10 * x3 + 3 * x2) + 40 * x1 * x2 * x3) / (al * al)
			c0(2) = c0(2) + 0.0167 * wa * x2 * (10 * x1 * x1 * (3 * x3 + 2 * x2) + x2 * x2 * (10 * x1 + 5 * x3 + 2 * x2) + 20 * x1 * x2 * x3) / (al * al)
			Dim vl As Double
			vl = 0.333 * p4 * (3 * x3 + 2 * x2) / al
			Dim vr As Double
			vr = 0.333 * p4 * (3 * x1 + x2) / al
			mn = al / 2
			Dim dx As Double
			dx = mn - x3
			If mn < x3 Then
				c0(3) = c0(3) + vr * mn
			ElseIf mn < x2 + x3 Then
				c0(3) = c0(3) + vr * mn - 0.333 * p4 * dx * dx * dx / (x2 * x2)
			Else
				c0(3) = c0(3) + vl * mn
			End If
			c0(4) = c0(4) + vl
			c0(5) = c0(5) + vr
		End If

	End Sub

	''' <summary>
	''' Adds up to two point loads: p1 at a and p2 at a + b, each scaled by ry. Loads under 0.001 or
	''' positions outside 0..al are skipped. Each adds -P·a·b²/al², +P·a²·b/al², end shares P·b/al
	''' and P·a/al, and P times the shorter distance over 2 at midspan. For example, al = 6, a = 2,
	''' P = 1 gives -16/36 at the left.
	''' </summary>
	Private Sub ltyp_10(ByVal al As Double, ByVal a As Double, ByVal b As Double, ByVal c As Double, _
										   ByVal p1 As Double, ByVal p2 As Double, ByRef c0() As Double, _
										   Optional ByVal ry As Double = 1.0)
		Dim x(1), a1(1), b1(1) As Double

		Dim i As Integer
		x(0) = ry * p1
		x(1) = ry * p2
		a1(0) = a
		a1(1) = a + b
		b1(0) = b + c
		b1(1) = c
		For i = 0 To 1
			If System.Math.Abs(x(i)) < 0.001 Then
			ElseIf a1(i) < 0.0 Or a1(i) > al Then
			Else
				c0(1) = c0(1) - x(i) * a1(i) * b1(i) * b1(i) / (al * al)
				c0(2) = c0(2) + x(i) * a1(i) * a1(i) * b1(i) / (al * al)
				c0(4) = c0(4) + x(i) * b1(i) / al
				c0(5) = c0(5) + x(i) * a1(i) / al
				If a1(i) < al / 2 Then
					c0(3) = c0(3) + x(i) * a1(i) / 2
				Else
					c0(3) = c0(3) + x(i) * b1(i) / 2
				End If
			End If
		Next i
	End Sub

	''' <summary>
	''' flg 0 is a uniform load and flg 1 a load varying linearly from awl to bwl. Both use closed
	''' forms only when a and c are near zero, and any other flg adds nothing in that case. Partial
	''' loads go to ltyp_00 without ry, because w has already been multiplied by it.
	''' </summary>
	Private Sub ltyp_20(ByVal flg As Integer, ByVal al As Double, ByVal a As Double, ByVal b As Double, ByVal c As Double, _
										   ByVal awl As Double, ByVal bwl As Double, ByVal w As Double, _
										   ByRef c0() As Double, Optional ByVal ry As Double = 1.0)

		If a + b >= 0.001 And Not a > al And Not c > al Then
			w = w * ry

			Dim wm, wn As Double
			If System.Math.Abs(a) < 0.001 And System.Math.Abs(c) < 0.001 Then
				Select Case flg
					Case 0
						c0(1) = c0(1) - 0.0833 * w * awl * al * al
						c0(2) = c0(2) + 0.0833 * w * awl * al * al
						c0(3) = c0(3) + 0.125 * w * awl * al * al
						c0(4) = c0(4) + 0.5 * w * awl * al
						c0(5) = c0(5) + 0.5 * w * awl * al
					Case 1
						wm = w * awl
						wn = w * bwl
						c0(1) = c0(1) - 0.0167 * (3 * wm + 2 * wn) * al * al
						c0(2) = c0(2) + 0.0167 * (2 * wm + 3 * wn) * al * al
						c0(3) = c0(3) + 0.0625 * (wm + wn) * al * al
						c0(4) = c0(4) + 0.167 * (2 * wm + wn) * al
						c0(5) = c0(5) + 0.167 * (wm + 2 * wn) * al
				End Select
			Else
				ltyp_00(al, a, b, c, awl, bwl, w, c0)
			End If
		End If
	End Sub

	''' <summary>
	''' A triangle over length b, peaking at awl·w a distance d from its start. Full-span flg 0 is
	''' symmetric and flg 1 puts the peak at d. Partial or negative-gap cases use a closed form for
	''' flg 0, or else split into a rising and a falling ltyp_00 ramp. Here too w already includes
	''' ry.
	''' </summary>
	Private Sub ltyp_30(ByVal flg As Integer, ByVal al As Double, ByVal a As Double, ByVal b As Double, ByVal c As Double, _
										   ByVal d As Double, ByVal awl As Double, ByVal w As Double, _
										   ByRef c0() As Double, Optional ByVal ry As Double = 1.0)
		If a + b >= 0.001 And Not a > al And Not c > al Then
			Dim wm, vo As Double, x, y As Double

			w = w * ry
			wm = awl * w
			vo = b * wm / 2
			x = al / 2
			If a > -0.001 And c > -0.001 Then
				If a < 0.001 And c < 0.001 Then
					Select Case flg
						Case 0
							c0(1) = c0(1) - 0.052 * wm * al * al
							c0(2) = c0(2) + 0.052 * wm * al * al
							c0(3) = c0(3) + 0.083 * wm * al * al
							c0(4) = c0(4) + 0.5 * vo
							c0(5) = c0(5) + 0.5 * vo
						Case 1
							Dim c1 As Double = d
							Dim c2 As Double = al - d
							Dim vom As Double = vo * (c1 * c2 + 0.333 * c1 * c1 + 0.667 * c2 * c2) / (al * al)
							y = al
							c0(1) = c0(1) - 0.0167 * wm * (2 * y * y * y + c2 * (2 * c1 + c2) * y + 3 * c1 * c2 * c2) / y
							c0(2) = c0(2) + 0.0167 * wm * (2 * y * y * y + c1 * (2 * c2 + c1) * y + 3 * c1 * c1 * c2) / y
							c0(4) = c0(4) + vom
							c0(5) = c0(5) + vo - vom
							y = x
							If y < c1 Then
								c0(3) = c0(3) + x * vom - 0.167 * wm * x * x * x / c1
							Else
								c0(3) = c0(3) + x * (vo - vom) - 0.167 * wm * x * x * x / c2
							End If
					End Select
				Else
					Select Case flg
						Case 0
							Dim x1 As Double = a + d
							Dim x2 As Double = c + d
							y = al
							c0(1) = c0(1) - 0.167 * (((6 * x1 * x2 * x2 + (a - 2 * c) * d * d) * d) * wm) / (y * y)
							c0(2) = c0(2) + 0.167 * (((6 * x2 * x1 * x1 + (c - 2 * a) * d * d) * d) * wm) / (y * y)
							c0(4) = c0(4) + vo * (b + c - d) / al
							c0(5) = c0(5) + vo - vo * (b + c - d) / al
							x1 = x - a
							x2 = x - c
							y = x
							If y < a Then
								c0(3) = c0(3) + x * vo * (b + c - d) / al
							ElseIf y < a + d Then
								c0(3) = c0(3) + x * vo * (b + c - d) / al - 0.167 * wm * x1 * x1 * x1 / d
							ElseIf y < a + b Then
								c0(3) = c0(3) + x * (vo - vo * (b + c - d) / al) - 0.167 * wm * x2 * x2 * x2 / d
							Else
								c0(3) = c0(3) + x * (vo - vo * (b + c - d) / al)
							End If
						Case 1
							ltyp_00(al, a, d, c + b - d, 0, awl, w, c0)
							ltyp_00(al, a + d, b - d, c, awl, 0, w, c0)
					End Select
				End If
			Else
				ltyp_00(al, a, d, c + b - d, 0, awl, w, c0)
				ltyp_00(al, a + d, b - d, c, awl, 0, w, c0)
			End If
		End If
	End Sub

	''' <summary>
	''' A trapezoid with a rising edge of length d and a falling edge of length e. flg 0 over the
	''' full span uses a closed form. Otherwise it adds up to three ltyp_00 pieces, skipping any
	''' piece 0.001 long or shorter: the rising edge, the falling edge, and the middle from awl to
	''' bwl.
	''' </summary>
	Private Sub ltyp_40(ByVal flg As Integer, ByVal al As Double, ByVal a As Double, ByVal b As Double, ByVal c As Double, _
										   ByVal d As Double, ByVal e As Double, ByVal awl As Double, ByVal bwl As Double, _
										   ByVal w As Double, ByRef c0() As Double, Optional ByVal ry As Double = 1.0)
		If a + b >= 0.001 And Not a > al And Not c > al Then
			w = w * ry

			If flg = 0 And a > -0.001 And a < 0.001 And c > -0.001 And c < 0.001 Then
				c0(1) = c0(1) - 0.0833 * w * awl * (al * al * al - 2 * d * d * al + d * d * d) / al
				c0(2) = c0(2) + 0.0833 * w * awl * (al * al * al - 2 * d * d * al + d * d * d) / al
				c0(3) = c0(3) + 0.0417 * w * awl * (3 * al * al - 4 * d * d)
				c0(4) = c0(4) + 0.5 * w * awl * (al - awl)
				c0(5) = c0(5) + 0.5 * w * awl * (al - awl)
			Else
				If d > 0.001 Then
					ltyp_00(al, a, d, al - a - d, 0, awl, w, c0)
				End If
				If e > 0.001 Then
					ltyp_00(al, a + b - e, e, c, bwl, 0, w, c0)
				End If
				If b - d - e > 0.001 Then
					ltyp_00(al, a + d, b - d - e, c + e, awl, bwl, w, c0)
				End If
			End If
		End If
	End Sub


	''' <summary>
	''' The caller joins file names directly to the result, so a trailing backslash is ensured.
	''' </summary>
	Private Function GetWorkDir() As String
		Dim dir As String
		dir = System.IO.Path.GetTempPath()

		If (Right(dir, 1) <> "\") Then
			dir = dir + "\"
		End If

		Return dir
	End Function

	''' <summary>
	''' Val reads the leading number and stops at the first character it can't use, so "3.5kN" gives
	''' 3.5; blank text gives 0.
	''' </summary>
	Public Function StrToFloat(ByVal buf As String) As Double
		Dim f As Double = 0.0

		buf = Trim(buf)
		If buf <> "" Then
			Try
				f = Val(buf)
			Catch
				f = 0.0
			End Try
		End If

		Return f
	End Function

	''' <summary>
	''' Parsed as Double, then CInt rounds halves to even: "2.5" gives 2 and "3.5" gives 4.
	''' </summary>
	Public Function StrToInt(ByVal buf As String) As Integer
		Dim n As Double = 0

		buf = Trim(buf)
		If buf <> "" Then
			Try
				n = Val(buf)
			Catch
				n = 0
			End Try
		End If

		Return CInt(n)
	End Function

	''' <summary>
	''' nOpt 1 rounds to a whole number and nOpt 3 truncates. Any other nOpt keeps up to three
	''' decimals, taking the count from the thousandths: 2.0 gives "2", 2.5 gives "2.5", 2.125 gives
	''' "2.125". A value within 0.001 of zero gives an empty string, except nOpt 2, which gives "0".
	''' </summary>
	Public Function FloatToStr(ByVal f As Double, Optional ByVal nOpt As Integer = 0) As String
		Dim n1 As Integer
		Dim buf As String = ""

		If nOpt = 1 Or nOpt = 3 Then
			If f > 0.001 Or f < -0.001 Then
				If nOpt = 1 Then
					buf = CStr(CInt(f))
				Else
					buf = CStr(Math.Truncate(f))
				End If
			Else
			End If
		Else
			If f > 0.001 Or f < -0.001 Then
				n1 = CInt(1000.0 * f)
				If ((n1 Mod 1000) = 0) Then
					buf = Format(f, "##########0")
				ElseIf ((n1 Mod 100) = 0) Then
					buf = Format(f, "##########0.0")
				ElseIf ((n1 Mod 10) = 0) Then
					buf = Format(f, "##########0.00")
				Else
					buf = Format(f, "##########0.000")
				End If
			ElseIf nOpt = 2 Then
				buf = "0"
			Else
			End If
		End If

		Return buf
	End Function

	Public Function BoolToInt(ByVal b As Boolean) As Integer
		If b Then
			Return 1
		Else
			Return 0
		End If
	End Function

	''' <summary>
	''' Any nonzero value counts as true.
	''' </summary>
	Public Function IntToBool(ByVal n As Integer) As Boolean
		If n = 0 Then
			Return False
		Else
			Return True
		End If
	End Function

	Public Sub ShowError(ByVal msg As String)
		MsgBox(msg, MsgBoxStyle.Critical, "エラー")
	End Sub

	Public Sub ShowInformation(ByVal msg As String)
		MsgBox(msg, MsgBoxStyle.Information, "情報")
	End Sub

	''' <summary>
	''' flag 0 shows Yes/No and returns 1 or 0; any other flag adds Cancel, which returns -1.
	''' </summary>
	Public Function ShowConfirm(ByVal msg As String, Optional ByVal flag As Integer = 0) As Integer
		Dim btn1 As Integer = 1
		If flag = 0 Then
			btn1 = CInt(MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認"))
			If btn1 = vbYes Then
				Return 1
			Else
				Return 0
			End If
		Else
			btn1 = CInt(MsgBox(msg, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "確認"))
			If btn1 = vbYes Then
				Return 1
			ElseIf btn1 = vbNo Then
				Return 0
			Else
				Return -1
			End If
		End If
	End Function

	''' <summary>
	''' Within 0.001 counts as equal and returns 0; otherwise a takes b's value and 1 reports the
	''' change.
	''' </summary>
	Public Function CompareFloat(ByRef a As Double, ByVal b As Double) As Integer
		If (-0.001 < a - b) And (a - b < 0.001) Then
			Return 0
		Else
			a = b
			Return 1
		End If
	End Function

	''' <summary>
	''' Returns 1 and copies b into a when they differ.
	''' </summary>
	Public Function CompareInt(ByRef a As Integer, ByVal b As Integer) As Integer
		If a = b Then
			Return 0
		Else
			a = b
			Return 1
		End If
	End Function



	''' <summary>
	''' Increments y in place and returns the new value.
	''' </summary>
	Public Function [Inc](ByRef y As Single) As Single
		y = y + 1
		Return y
	End Function

	''' <summary>
	''' Clears r(0..nIndex) and turns commas into spaces, then takes values one at a time up to the
	''' first space. r needs at least nIndex + 1 slots. Extra spaces collapse because each remainder
	''' is trimmed, and values beyond nIndex are ignored. m ends as the index of the last value
	''' read: "4, 5 6" fills r(0..2) with 4, 5, 6 and sets m = 2.
	''' </summary>
	Public Sub LineToVal(ByVal strLine As String, _
						 ByRef r() As Double, _
						 ByRef m As Integer, _
						 ByVal nIndex As Integer)
		Dim i As Integer
		Dim strVal1, strVal2, strVal3 As String
		Dim nPos As Integer
		m = 0

		For i = 0 To nIndex
			r(i) = 0.0
		Next i

		strVal2 = ""
		strVal3 = ""
		strVal1 = Trim(strLine)
		strVal1 = strVal1.Replace(",", " ")

		For i = 0 To nIndex
			GetSubString(strVal1, " ", strVal2, strVal3, nPos)
			r(i) = StrToFloat(strVal2)
			m = i
			strVal1 = strVal3

			If nPos < 0 Then
				Exit For
			End If
		Next i
	End Sub

	''' <summary>
	''' Splits at the first strKey and skips one character after it, so the key is taken as a single
	''' character. With no match, everything goes to strVal1 and nPos is -1.
	''' </summary>
	Public Sub GetSubString(ByVal strVal As String, ByVal strKey As String, _
							ByRef strVal1 As String, ByRef strVal2 As String, ByRef nPos As Integer)
		strVal1 = ""
		strVal2 = ""
		nPos = strVal.IndexOf(strKey)
		If nPos = -1 Then
			strVal1 = strVal
		Else
			strVal1 = strVal.Substring(0, nPos)
			strVal2 = strVal.Substring(nPos + 1)
		End If
		strVal1 = Trim(strVal1)
		strVal2 = Trim(strVal2)
	End Sub

	''' <summary>
	''' Finds the point at distance a from (x1, y1) toward (x2, y2), with horizontal and vertical
	''' cases kept exact. For example, (0,0) toward (3,4) with a = 10 gives (6, 8). When the two
	''' points are equal, the first branch places the result at x1 - a.
	''' </summary>
	Public Sub PosOnLine(ByVal x1 As Integer, _
						 ByVal y1 As Integer, _
						 ByVal x2 As Integer, _
						 ByVal y2 As Integer, _
						 ByVal a As Integer, _
						 ByRef x3 As Integer, _
						 ByRef y3 As Integer)
		Dim dx As Integer, dy As Integer
		Dim t As Double
		Dim cx As Integer
		Dim cy As Integer

		dx = x2 - x1
		dy = y2 - y1

		If dy = 0 Then
			If dx > 0 Then
				x3 = x1 + a
			Else
				x3 = x1 - a
			End If
			y3 = y1
			Exit Sub
		End If

		If dx = 0 Then
			If dy > 0 Then
				y3 = y1 + a
			Else
				y3 = y1 - a
			End If
			x3 = x1
			Exit Sub
		End If

		t = Math.Atan2(dy, dx)
		cx = CInt(a * Math.Cos(t))
		cy = CInt(a * Math.Sin(t))

		x3 = x1 + cx
		y3 = y1 + cy
	End Sub

	''' <summary>
	''' Double version of the same calculation, without rounding.
	''' </summary>
	Public Sub PosOnLine(ByVal x1 As Double, _
						 ByVal y1 As Double, _
						 ByVal x2 As Double, _
						 ByVal y2 As Double, _
						 ByVal a As Double, _
						 ByRef x3 As Double, _
						 ByRef y3 As Double)
		Dim dx As Double, dy As Double
		Dim t As Double
		Dim cx As Double
		Dim cy As Double

		dx = x2 - x1
		dy = y2 - y1

		If dy = 0.0 Then
			If dx > 0.0 Then
				x3 = x1 + a
			Else
				x3 = x1 - a
			End If
			y3 = y1
			Exit Sub
		End If

		If dx = 0.0 Then
			If dy > 0.0 Then
				y3 = y1 + a
			Else
				y3 = y1 - a
			End If
			x3 = x1
			Exit Sub
		End If

		t = Math.Atan2(dy, dx)
		cx = a * Math.Cos(t)
		cy = a * Math.Sin(t)

		x3 = x1 + cx
		y3 = y1 + cy
	End Sub

	''' <summary>
	''' Rotates (x2, y2) about (x1, y1) by t radians and rounds the result: (0,0), (10,0) and t =
	''' π/2 give (0, 10).
	''' </summary>
	Public Sub PosRotate(ByVal x1 As Integer, _
						 ByVal y1 As Integer, _
						 ByVal x2 As Integer, _
						 ByVal y2 As Integer, _
						 ByVal t As Double, _
						 ByRef x3 As Integer, _
						 ByRef y3 As Integer)
		Dim dx As Integer, dy As Integer
		Dim dt As Double
		Dim d As Double
		Dim cx As Double
		Dim cy As Double

		dx = x2 - x1
		dy = y2 - y1

		If dx = 0 And dy = 0 Then
			x3 = x1
			y3 = y1
			Exit Sub
		End If

		dt = Math.Atan2(dy, dx)
		d = Math.Sqrt(dx * dx + dy * dy)
		dt = dt + t
		cx = d * Math.Cos(dt)
		cy = d * Math.Sin(dt)
		x3 = x1 + CInt(cx)
		y3 = y1 + CInt(cy)
	End Sub

	Public Function ResultVal(ByVal v As Double) As String
		Dim s1 As String = ""

		Select Case ValFormat
			Case 0
				s1 = v.ToString("#######0")
			Case 1
				s1 = v.ToString("#######0.0")
			Case 2
				s1 = v.ToString("#######0.00")
			Case 3
				s1 = v.ToString("#######0.000")
			Case Else
		End Select

		Return s1
	End Function

	''' <summary>
	''' Clears load_def and fills the rows, then sets the field labels in dis_inp1 and their units
	''' in dis_inp2.
	''' </summary>
	Public Sub SetCmqDef()
		Dim i, j As Integer
		For i = 0 To MAX_CMQ_TYPE + 5
			For j = 0 To 5
				load_def(i, j) = 0
			Next j
		Next i

		load_def(0, 0) = 2
		load_def(0, 2) = 8
		load_def(1, 0) = 1
		load_def(1, 1) = 9
		load_def(2, 0) = 1
		load_def(2, 1) = 9
		load_def(3, 0) = 2
		load_def(3, 1) = 9
		load_def(3, 2) = 10
		load_def(4, 0) = 4
		load_def(4, 1) = 1
		load_def(4, 2) = 2
		load_def(4, 3) = 6
		load_def(4, 4) = 7
		load_def(5, 0) = 2
		load_def(5, 1) = 1
		load_def(5, 2) = 5
		load_def(6, 0) = 3
		load_def(6, 1) = 1
		load_def(6, 2) = 2
		load_def(6, 3) = 5
		load_def(7, 0) = 5
		load_def(7, 1) = 1
		load_def(7, 2) = 2
		load_def(7, 3) = 3
		load_def(7, 4) = 4
		load_def(7, 5) = 5
		load_def(8, 0) = 1
		load_def(8, 1) = 5
		load_def(9, 0) = 3
		load_def(9, 1) = 1
		load_def(9, 2) = 2
		load_def(9, 3) = 5
		load_def(10, 0) = 5
		load_def(10, 1) = 1
		load_def(10, 2) = 2
		load_def(10, 3) = 3
		load_def(10, 4) = 4
		load_def(10, 5) = 5
		load_def(11, 0) = 2
		load_def(11, 1) = 1
		load_def(11, 2) = 5
		load_def(12, 0) = 5
		load_def(12, 1) = 1
		load_def(12, 2) = 2
		load_def(12, 3) = 3
		load_def(12, 4) = 4
		load_def(12, 5) = 5
		load_def(13, 0) = 2
		load_def(13, 1) = 1
		load_def(13, 2) = 5
		load_def(14, 0) = 3
		load_def(14, 1) = 1
		load_def(14, 2) = 2
		load_def(14, 3) = 5
		load_def(15, 0) = 2
		load_def(15, 1) = 1
		load_def(15, 2) = 5
		load_def(MAX_CMQ_TYPE, 0) = 4
		load_def(MAX_CMQ_TYPE, 1) = 1
		load_def(MAX_CMQ_TYPE, 2) = 2
		load_def(MAX_CMQ_TYPE, 3) = 3
		load_def(MAX_CMQ_TYPE, 4) = 5
		load_def(17, 0) = 2
		load_def(17, 1) = 1
		load_def(17, 2) = 5
		load_def(18, 0) = 1
		load_def(18, 1) = 9
		load_def(19, 0) = 2
		load_def(19, 1) = 1
		load_def(19, 2) = 9
		load_def(20, 0) = 2
		load_def(20, 1) = 1
		load_def(20, 2) = 5
		load_def(21, 0) = 2
		load_def(21, 2) = 8

		dis_inp1(0) = "L"
		dis_inp1(1) = "A"
		dis_inp1(2) = "B"
		dis_inp1(3) = "C"
		dis_inp1(4) = "D"
		dis_inp1(5) = "w"
		dis_inp1(6) = "P1"
		dis_inp1(7) = "P2"
		dis_inp1(8) = "w0"
		dis_inp1(9) = "P"
		dis_inp1(10) = "n"
		dis_inp2(0) = "m"
		dis_inp2(1) = "m"
		dis_inp2(2) = "m"
		dis_inp2(3) = "m"
		dis_inp2(4) = "m"
		dis_inp2(5) = "kN/m2"
		dis_inp2(6) = "kN"
		dis_inp2(7) = "kN"
		dis_inp2(8) = "kN/m"
		dis_inp2(9) = "kN"
		dis_inp2(10) = ""

	End Sub

	''' <summary>
	''' Linear search by num; zero or a negative number returns -1 without searching.
	''' </summary>
	Public Function GetLoadIndex(ByVal nLoad As Integer) As Integer
		Dim i As Integer
		Dim n As Integer = -1

		If nLoad > 0 Then
			For i = 0 To nLoadList
				If LoadList(i).num = nLoad Then
					n = i
					Exit For
				End If
			Next i
		End If

		Return n
	End Function

	Public Function GetMatIndex(ByVal nMat As Integer) As Integer
		Dim i As Integer
		Dim n As Integer = -1

		If nMat > 0 Then
			For i = 0 To nMatList
				If MatList(i).num = nMat Then
					n = i
					Exit For
				End If
			Next i
		End If

		Return n
	End Function

	''' <summary>
	''' Unlike the two lookups above, any number is searched; the first match wins, and -1 means
	''' none.
	''' </summary>
	Public Function GetNodeIndex(ByVal num As Integer) As Integer
		Dim i As Integer
		Dim n As Integer = -1

		For i = 0 To nNode
			If Node(i).dati1(0) = num Then
				n = i
				Exit For
			End If
		Next i

		Return n
	End Function

	''' <summary>
	''' strProp is appended directly, so it needs a leading space, as MakeAttr output has:
	''' ("Record", MakeAttr("id", "3")) gives "&lt;Record id='3'&gt;".
	''' </summary>
	Public Function PutTagOpen(ByVal strTag As String, Optional ByVal strProp As String = "") As String
		Dim buf As String

		buf = "<" + strTag
		If strProp <> "" Then
			buf = buf + strProp
		End If
		buf = buf + ">"

		Return buf
	End Function


	Public Function PutTagClose(ByVal strTag As String) As String
		Return "</" + strTag + ">"
	End Function

	''' <summary>
	''' An empty value with no attributes returns "" when flag is 0, or is written as "0" otherwise.
	''' An empty value with attributes gives a self-closing tag.
	''' </summary>
	Public Function PutElement(ByVal strTag As String, ByVal strVal As String, _
							   Optional ByVal strProp As String = "", Optional ByVal flag As Integer = 0) As String
		Dim buf As String = ""

		If strProp = "" And strVal = "" Then
			If flag = 0 Then
				Return buf
			Else
				strVal = "0"
			End If
		End If

		If strProp = "" Then
			buf = "<" + strTag
		Else
			buf = "<" + strTag + strProp
		End If

		If strVal = "" Then
			buf = buf + " />"
		Else
			buf = buf + ">" + Trim(strVal) + "</" + strTag + ">"
		End If

		Return buf
	End Function

	''' <summary>
	''' Value is trimmed and wrapped in single quotes.
	''' </summary>
	Public Function MakeAttr(ByVal strName As String, ByVal strVal As String) As String
		Return " " + strName + "='" + Trim(strVal) + "'"
	End Function

	''' <summary>
	''' Walks the attributes and converts the first one whose name matches; no match returns 0. When
	''' attributes exist, the reader is left on an attribute node.
	''' </summary>
	Public Function GetIntAttr(ByRef reader As XmlTextReader, ByVal strAttr As String) As Integer
		If reader.MoveToFirstAttribute() Then
			Do
				If reader.Name = strAttr Then
					Return CInt(reader.Value)
				End If
			Loop While reader.MoveToNextAttribute()
		End If

		Return 0
	End Function

	''' <summary>
	''' Goes through StrToFloat, so unreadable text gives 0, and the result is narrowed to Single.
	''' </summary>
	Public Function GetFloatAttr(ByRef reader As XmlTextReader, ByVal strAttr As String) As Single
		If reader.MoveToFirstAttribute() Then
			Do
				If reader.Name = strAttr Then
					Return CSng(StrToFloat(reader.Value))
				End If
			Loop While reader.MoveToNextAttribute()
		End If

		Return 0
	End Function

	Public Function GetStrAttr(ByRef reader As XmlTextReader, ByVal strAttr As String) As String
		If reader.MoveToFirstAttribute() Then
			Do
				If reader.Name = strAttr Then
					Return reader.Value
				End If
			Loop While reader.MoveToNextAttribute()
		End If

		Return ""
	End Function



	''' <summary>
	''' Collects TextBoxes depth-first, including those inside nested containers.
	''' </summary>
	Public Function getTextBox(ByVal target As System.Windows.Forms.Control) As ArrayList
		Dim arrayList As New ArrayList

		For Each c As Control In target.Controls
			If TypeOf c Is TextBox Then
				arrayList.Add(c)
			End If

			If c.HasChildren Then
				arrayList.AddRange(getTextBox(c))
			End If
		Next

		Return arrayList
	End Function


	Public Function getComboBox(ByVal target As System.Windows.Forms.Control) As ArrayList
		Dim arrayList As New ArrayList

		For Each c As Control In target.Controls
			If TypeOf c Is ComboBox Then
				arrayList.Add(c)
			End If

			If c.HasChildren Then
				arrayList.AddRange(getComboBox(c))
			End If
		Next

		Return arrayList
	End Function


	Public Function getLinkLabel(ByVal target As System.Windows.Forms.Control) As ArrayList
		Dim arrayList As New ArrayList

		For Each c As Control In target.Controls
			If TypeOf c Is LinkLabel Then
				arrayList.Add(c)
			End If

			If c.HasChildren Then
				arrayList.AddRange(getLinkLabel(c))
			End If
		Next

		Return arrayList
	End Function


	''' <summary>
	''' Dark-theme colours for one control.
	''' </summary>
	Public Sub setTextBox(ByVal tb As TextBox)
		tb.BackColor = dark_color2
		tb.ForeColor = Color.White
	End Sub

	Public Sub setComboBox(ByVal cb As ComboBox)
		cb.FlatStyle = FlatStyle.Flat
		cb.BackColor = dark_color2
		cb.ForeColor = Color.White
	End Sub

	Public Sub setButton(ByVal bt As Button)
		bt.FlatStyle = FlatStyle.Flat
		bt.BackColor = dark_color3
		bt.ForeColor = Color.White
	End Sub
End Module
