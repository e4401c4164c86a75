' Saves the form's structural model to an XML file and returns 1 on success or 0 after a failure.
' DataToXml first scans nodes and members to find which of the three load cases carry any load,
' and counts them. It then builds the whole document in memory as four strings: settings and
' nodes, members, materials and sections, and the load list. These are written in one call. The
' node, member, material and load-list arrays, case indices and print flags it reads are shared
' form state.
Option Strict Off
Option Explicit On
Imports IO = System.IO
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Output path used when DataToXml is given an empty path.
	''' </summary>
	Dim CurPath As String

    'UPGRADE_WARNING: 配列 DEF_USER_NAME の下限は vbOptionBase の設定に左右されます。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"' をクリックしてください。

	Private Function DataToXml(ByVal aPath As String) As Integer
		' Holds a 0/1 flag per load case during the scans, and later that case's 1-based position
		' among the loaded cases.
		Dim LoadExist(2) As Integer
		Dim LoadSum As Double
		Dim RetStr, WrkStr, WrkStr2 As String
		Dim EnableCount As Integer
		Dim I, J, K As Integer

		For I = 0 To 2
			LoadExist(I) = 0
		Next

		For I = 0 To nNode
			For J = 0 To 2
                ' When LoadSet is 1, the third case (J = 2) is never scanned, so it stays unloaded
                ' and its node loads are not written.
                If Not (LoadSet = 1 And J = 2) Then '軸方向考慮なし
                    '荷重のあるNoマーク
                    If (Math.Abs(Node(I).datf2(J, 0)) + Math.Abs(Node(I).datf2(J, 1)) + Math.Abs(Node(I).datf2(J, 2))) > 0.01 Then
                        LoadExist(J) = 1
                    ElseIf J = DispCase Then
                        For K = 0 To 1
                            If Node(I).dati1(2 + K) > 0 And Math.Abs(Node(I).datf1(5 + K)) > 0.01 Then
                                LoadExist(J) = 1
                            End If
                        Next
                    End If
                End If
			Next J
		Next I

		For I = 0 To nMemb
			For J = 0 To 2
                If Not (LoadSet = 1 And J = 2) Then '軸方向考慮なし
                    ' A nonzero dati1(5 + J) is written below as LoadNum1..3, and on its own marks
                    ' the case as loaded.
                    If Memb(I).dati1(5 + J) > 0 Then
                        LoadExist(J) = 1
                    Else
                        ' Reset for each member and case, so the 0.01 test sees only the seven
                        ' datf2 values of this one pair.
                        LoadSum = 0
                        For K = 0 To 6
                            LoadSum = LoadSum + Math.Abs(Memb(I).datf2(J, K))
                        Next
                        ' Adding 0.1 pushes LoadSum past the 0.01 threshold. A member with
                        ' self-weight therefore always marks WeightCase as loaded.
                        If Memb(I).datf1(7) > 0.01 And J = WeightCase Then
                            LoadSum = LoadSum + 0.1
                        End If
                        If LoadSum > 0.01 Then
                            LoadExist(J) = 1
                        End If
                    End If
                End If
			Next J
		Next I

		' Renumbers the loaded cases in order. For example, loads in cases 1 and 3 give LoadExist
		' = {1, 0, 2} and EnableCount = 2, which is written as LoadCaseCount. Later code only
		' tests LoadExist > 0, and IDs are written as J + 1, not this number.
		EnableCount = 0
		For I = 0 To 2
			If LoadExist(I) > 0 Then
				EnableCount = EnableCount + 1
				LoadExist(I) = EnableCount
			End If
		Next

        ' Called after the scans and before any XML is built. Exceptions here or in the scans
        ' occur outside the Try, so they reach the caller instead of producing a return value of
        ' 0.
        SetMembSection()

        WrkStr = ""
		' Joins the enabled print-item indices 1-based. Flags set at 0, 2 and 5 give "1,3,6". If
		' none are set, the string stays empty and PrintItem is left out.
		For I = 0 To MAX_PRN_ITEM
			If bPrnItem(I) Then
				If WrkStr = "" Then
					WrkStr = CStr(I + 1)
				Else
					'UPGRADE_WARNING: 文字列 ',' の既定のプロパティを使用するには、 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					WrkStr = WrkStr & "," & CStr(I + 1)
				End If
			End If
		Next I

		' Same 1-based joining for the three print-load flags, written as PrintLoad.
		WrkStr2 = ""
		For I = 0 To 2
			If bPrnLoad(I) Then
				If WrkStr2 = "" Then
					WrkStr2 = CStr(I + 1)
				Else
					'UPGRADE_WARNING: 文字列 ',' の既定のプロパティを使用するには、 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					WrkStr2 = WrkStr2 & "," & CStr(I + 1)
				End If
			End If
		Next I

		' Declared outside the Try so the Catch can close the stream if opening succeeded.
		Dim XmlFile As IO.FileStream = Nothing
		Try
			Dim sWriter As IO.StreamWriter
			Dim XmlPath As String

			XmlPath = aPath
			If XmlPath = "" Then
				XmlPath = CurPath
			End If

			' File.OpenWrite does not truncate an existing file. Deleting it first keeps a shorter
			' new document from being followed by leftover bytes of the old one.
			If IO.File.Exists(XmlPath) Then
				IO.File.Delete(XmlPath)
			End If

			XmlFile = IO.File.OpenWrite(XmlPath)
			' Encoding.UTF8 emits a byte-order mark, and the content matches the UTF-8 declaration
			' written next.
			sWriter = New IO.StreamWriter(XmlFile, Encoding.UTF8)

            RetStr = "<?xml version='1.0' encoding='UTF-8'?>"

            RetStr = RetStr & PutTagOpen("FreeStructure", "")
            ' Both unit codes are always written as 1.
            RetStr = RetStr & PutElement("LengthUnit", "1", "", 0)
            RetStr = RetStr & PutElement("ForceUnit", "1", "", 0)
            RetStr = RetStr & PutElement("LoadCaseCount", CStr(EnableCount), "", 0)
            RetStr = RetStr & PutElement("ZoomNum", CStr(nZoom), "", 0)

            ' Case names and the print caption are written only when they differ from the
            ' defaults.
            If UserName(0) <> DEF_USER_NAME(0) Then
                RetStr = RetStr & PutElement("LoadCaseName1", UserName(0), "", 0)
            End If
            If UserName(1) <> DEF_USER_NAME(1) Then
                RetStr = RetStr & PutElement("LoadCaseName2", UserName(1), "", 0)
            End If
            If UserName(2) <> DEF_USER_NAME(2) Then
                RetStr = RetStr & PutElement("LoadCaseName3", UserName(2), "", 0)
            End If
            ' DispCase is written when it is 0 or more, but WeightCase is written only when it is
            ' above 0, so a WeightCase of 0 is never saved.
            If DispCase >= 0 Then
                RetStr = RetStr & PutElement("DispCase", CStr(DispCase), "", 0)
            End If
            If WeightCase > 0 Then
                RetStr = RetStr & PutElement("WeightCase", CStr(WeightCase), "", 0)
            End If

            If UserName(3) <> DEF_USER_NAME(3) Then
                RetStr = RetStr & PutElement("PrintCaption", UserName(3), "", 0)
            End If

            RetStr = RetStr & PutElement("PrintScale", CStr(pr_scale), "", 0)
            RetStr = RetStr & PutElement("Format", CStr(ValFormat), "", 0)
            RetStr = RetStr & PutElement("Moment", CStr(MomentCurve), "", 0)
            RetStr = RetStr & PutElement("LoadSet", CStr(LoadSet), "", 0)
            If WrkStr <> "" Then
                RetStr = RetStr & PutElement("PrintItem", WrkStr, "", 0)
            End If
            If WrkStr2 <> "" Then
                RetStr = RetStr & PutElement("PrintLoad", WrkStr2, "", 0)
            End If

            ' Scratch attribute string shared by the node, member and load-list sections. Each
            ' branch resets or reassigns it before use.
            Dim WrkAttr As String
            ' ノードデータの書き出し
            For I = 0 To nNode
                RetStr = RetStr & PutTagOpen(tagNode, "")
                RetStr = RetStr & PutElement("Number", CStr(Node(I).dati1(0)), "", 0)
                RetStr = RetStr & PutElement("PositionX", FloatToStr(Node(I).datf1(0), 2), "", 0)
                RetStr = RetStr & PutElement("PositionZ", FloatToStr(Node(I).datf1(1), 2), "", 0)
                ' For support types above 0, type 4 writes BoundZ = 2 with a Value attribute from
                ' datf1(4). Every other type writes BoundZ = 1. Types 1, 3 and 4 add BoundX, and
                ' only type 3 adds BoundRY.
                If Node(I).dati1(1) > 0 Then
                    WrkAttr = ""
                    If Node(I).dati1(1) = 4 Then
                        WrkAttr = MakeAttr("Value", FloatToStr(Node(I).datf1(4), 2))
                        RetStr = RetStr & PutElement("BoundZ", CStr(2), WrkAttr, 0)
                    Else
                        RetStr = RetStr & PutElement("BoundZ", CStr(1), "", 0)
                    End If
                    If Node(I).dati1(1) = 1 Or Node(I).dati1(1) = 3 Or Node(I).dati1(1) = 4 Then
                        RetStr = RetStr & PutElement("BoundX", CStr(1), "", 0)
                    End If
                    If Node(I).dati1(1) = 3 Then
                        RetStr = RetStr & PutElement("BoundRY", CStr(1), "", 0)
                    End If
                    ' Reuses WrkAttr, so Support carries the Value attribute only for type 4. For
                    ' other types it stays empty from the reset above.
                    RetStr = RetStr & PutElement("Support", CStr(Node(I).dati1(1)), WrkAttr, 0)
                End If
                If DispCase >= 0 Then
                    If Node(I).dati1(2) > 0 And (Math.Abs(Node(I).datf1(5))) > 0.01 Then
                        RetStr = RetStr & PutElement("DispX", FloatToStr(Node(I).datf1(5), 0), "", 0)
                    End If
                    If Node(I).dati1(3) > 0 And (Math.Abs(Node(I).datf1(6))) > 0.01 Then
                        RetStr = RetStr & PutElement("DispY", FloatToStr(Node(I).datf1(6), 0), "", 0)
                    End If
                    If Node(I).dati1(4) > 0 Then
                        ' DispR is always written as 0, whatever rotation value is stored.
                        RetStr = RetStr & PutElement("DispR", CStr(0), "", 0)
                    End If
                End If
                For J = 0 To 2
                    ' Node load blocks are gated by LoadExist, so a case excluded by LoadSet is
                    ' skipped here even if the node holds values for it. Inside a block, only
                    ' components with magnitude above 0.01 become FX, FZ or FRY.
                    If LoadExist(J) > 0 Then
                        If (Math.Abs(Node(I).datf2(J, 0)) + Math.Abs(Node(I).datf2(J, 1)) + Math.Abs(Node(I).datf2(J, 2))) > 0.01 Then
                            RetStr = RetStr & PutTagOpen(tagLoadCase, MakeAttr("ID", J + 1))
                            If Math.Abs(Node(I).datf2(J, 0)) > 0.01 Then
                                RetStr = RetStr & PutElement("FX", FloatToStr(Node(I).datf2(J, 0), 0), "", 0)
                            End If
                            If Math.Abs(Node(I).datf2(J, 1)) > 0.01 Then
                                RetStr = RetStr & PutElement("FZ", FloatToStr(Node(I).datf2(J, 1), 0), "", 0)
                            End If
                            If Math.Abs(Node(I).datf2(J, 2)) > 0.01 Then
                                RetStr = RetStr & PutElement("FRY", FloatToStr(Node(I).datf2(J, 2), 0), "", 0)
                            End If

                            RetStr = RetStr & PutTagClose(tagLoadCase)
                        End If
                    End If
                Next J
                RetStr = RetStr & PutTagClose(tagNode)
            Next I

            ' 部材データの書き出し
            Dim LoadT1(6), LoadT2(6) As String
            ' LoadT1(K) names resf(J, 7 + K), LoadT2(K) names datf2(J, K), and TagName(J) names
            ' datf1(J) for the five section properties.
            Dim LoadName(2) As String
            LoadT1(0) = "iCy"
            LoadT1(1) = "jCy"
            LoadT1(2) = "M0y"
            LoadT1(3) = "iQz"
            LoadT1(4) = "jQz"
            LoadT1(5) = "iNx"
            LoadT1(6) = "jNx"
            LoadT2(0) = "iC"
            LoadT2(1) = "jC"
            LoadT2(2) = "M0"
            LoadT2(3) = "iQ"
            LoadT2(4) = "jQ"
            LoadT2(5) = "iN"
            LoadT2(6) = "jN"
            Dim TagName(4) As String
            TagName(0) = "E"
            TagName(1) = "nu"
            TagName(2) = "A"
            TagName(3) = "Asz"
            TagName(4) = "Iy"
            LoadName(0) = "LoadNum1"
            LoadName(1) = "LoadNum2"
            LoadName(2) = "LoadNum3"
            Dim TagMember As String
            TagMember = ""
            For I = 0 To nMemb
                TagMember = TagMember & PutTagOpen(tagMemb, "")
                TagMember = TagMember & PutElement("iNode", CStr(Memb(I).dati1(0)), "", 0)
                TagMember = TagMember & PutElement("jNode", CStr(Memb(I).dati1(1)), "", 0)
                ' End conditions above 0 are written, and condition 2 also carries a Value
                ' attribute from datf1(5) for the i end or datf1(6) for the j end.
                If Memb(I).dati1(2) > 0 Then
                    WrkAttr = ""
                    If Memb(I).dati1(2) = 2 Then
                        WrkAttr = MakeAttr("Value", FloatToStr(Memb(I).datf1(5), 2))
                    End If
                    TagMember = TagMember & PutElement("iCondition_y", CStr(Memb(I).dati1(2)), WrkAttr, 0)
                End If
                If Memb(I).dati1(3) > 0 Then
                    WrkAttr = ""
                    If Memb(I).dati1(3) = 2 Then
                        WrkAttr = MakeAttr("Value", FloatToStr(Memb(I).datf1(6), 2))
                    End If
                    TagMember = TagMember & PutElement("jCondition_y", CStr(Memb(I).dati1(3)), WrkAttr, 0)
                End If
                ' The Index attribute is one more than the value GetMatIndex returns for the
                ' member's section number.
                WrkAttr = MakeAttr("Index", GetMatIndex(Memb(I).dati1(4)) + 1)

                TagMember = TagMember & PutElement("SectionNum", CStr(Memb(I).dati1(4)), WrkAttr, 0)

                For J = 0 To 4
                    TagMember = TagMember & PutElement(TagName(J), FloatToStr(Memb(I).datf1(J), 2), "", 0)
                Next
                ' Unlike node loads, member cases are not filtered by LoadExist. A block is opened
                ' whenever the summed magnitudes exceed 0.1, and within it each value above 0.01
                ' becomes its own element.
                For J = 0 To 2
                    If Memb(I).dati1(5 + J) > 0 Then
                        TagMember = TagMember & PutElement(LoadName(J), CStr(Memb(I).dati1(5 + J)), "", 0)
                    End If
                    ' Declared with initializers inside the loop, so both sums restart at 0 for
                    ' each case.
                    Dim ResSum As Double = 0
                    Dim DatSum As Double = 0
                    For K = 0 To 6
                        ResSum = ResSum + Math.Abs(Memb(I).resf(J, 7 + K))
                        DatSum = DatSum + Math.Abs(Memb(I).datf2(J, K))
                    Next

                    If ResSum > 0.1 Or DatSum > 0.1 Then
                        WrkAttr = MakeAttr("ID", J + 1)
                        TagMember = TagMember & PutTagOpen(tagLoadCase, WrkAttr)
                        If ResSum > 0.1 Then
                            For K = 0 To 6
                                If Math.Abs(Memb(I).resf(J, 7 + K)) > 0.01 Then
                                    ' "F2" gives two decimals using the current culture's number
                                    ' format.
                                    TagMember = TagMember & PutElement(LoadT1(K), Memb(I).resf(J, 7 + K).ToString("F2"), "", 0)
                                End If
                            Next
                        End If
                        If DatSum > 0.1 Then
                            For K = 0 To 6
                                If Math.Abs(Memb(I).datf2(J, K)) > 0.01 Then
                                    TagMember = TagMember & PutElement(LoadT2(K), Memb(I).datf2(J, K).ToString("F2"), "", 0)
                                End If
                            Next
                        End If
                        TagMember = TagMember & PutTagClose(tagLoadCase)
                    End If
                Next
                ' Self-weight is written only when above 0.01. This is the same threshold the load
                ' scan uses to mark WeightCase as loaded.
                If Memb(I).datf1(7) > 0.01 Then
                    TagMember = TagMember & PutElement("Weight", CStr(Memb(I).datf1(7)), "", 0)
                End If
                TagMember = TagMember & PutTagClose(tagMemb)
            Next I


            '材料データの書き出し
            Dim SectionStr As String
            SectionStr = ""
            ' Material tags use As and I, while member properties use Asz and Iy.
            Dim MatTag(4) As String
            'UPGRADE_WARNING: 配列 MatTag の下限は vbOptionBase の設定に左右されます。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"' をクリックしてください。
            MatTag(0) = "E"
            MatTag(1) = "nu"
            MatTag(2) = "A"
            MatTag(3) = "As"
            MatTag(4) = "I"

            ' nMatList is the last valid index, so -1 means no entries and no material or section
            ' list is written.
            If nMatList > -1 Then
                For I = 0 To nMatList
                    SectionStr = SectionStr & PutTagOpen(tagMatList, MakeAttr("ID", MatList(I).num))
                    SectionStr = SectionStr & PutElement("Name", MatList(I).name, "", 0)

                    For J = 0 To 4
                        SectionStr = SectionStr & PutElement(MatTag(J), CStr(MatList(I).datf(J)), "", 0)
                    Next

                    SectionStr = SectionStr & PutTagClose(tagMatList)
                Next

                ' Count is the number of entries, one more than the last index.
                WrkStr = MakeAttr("Count", CStr(nMatList + 1))
                SectionStr = SectionStr & PutTagOpen("SectionList", WrkStr)
                For I = 0 To nMatList
                    WrkStr = MakeAttr("ID", MatList(I).num)
                    SectionStr = SectionStr & PutElement("Section", MatList(I).name, WrkStr, 0)
                Next I

                SectionStr = SectionStr & PutTagClose("SectionList")

            End If

            Dim LoadStr As String
            LoadStr = ""
            If nLoadList > -1 Then
                ' Reused buffer: all five slots are overwritten before each SaveLoadType call, so
                ' no values carry over between cases.
                Dim LoadT(4) As Double

                For I = 0 To nLoadList
                    LoadStr = LoadStr & PutTagOpen(tagLoadList, MakeAttr("ID", LoadList(I).num))
                    LoadStr = LoadStr & PutElement("Name", LoadList(I).name, "", 0)
                    LoadStr = LoadStr & PutElement("Dir", LoadList(I).dir, "", 0)

                    If Math.Abs(LoadList(I).wload) > 0.01 Then
                        LoadStr = LoadStr & PutElement("WLoad", LoadList(I).wload, "", 0)
                    End If

                    ' PLoad is written only when it is nonzero and its count n is positive.
                    If Math.Abs(LoadList(I).pload) > 0.01 And LoadList(I).nload > 0 Then
                        WrkStr = MakeAttr("n", LoadList(I).nload)
                        LoadStr = LoadStr & PutElement("PLoad", LoadList(I).pload, WrkStr, 0)
                    End If

                    For J = 0 To 2
                        If LoadList(I).dati1(J, 0) > 0 Then
                            For K = 0 To 4
                                LoadT(K) = LoadList(I).datf1(J, K)
                            Next

                            ' Passes the case's type code, its five values, dati1(J, 1) and the
                            ' 1-based case ID.
                            LoadStr = LoadStr & SaveLoadType(LoadList(I).dati1(J, 0), LoadT, LoadList(I).dati1(J, 1), J + 1)
                        End If
                    Next

                    LoadStr = LoadStr & PutTagClose(tagLoadList)
                Next
            End If
            ' The root close tag is appended to the last string, so it ends the document even when
            ' the load list is empty.
            LoadStr = LoadStr & PutTagClose("FreeStructure")

            ' Nothing is written until the whole document is built. A failure while building
            ' leaves the newly created file empty, because the old file has already been deleted.
            sWriter.WriteLine(RetStr & TagMember & SectionStr & LoadStr)
            sWriter.Flush()
            sWriter.Close()
            XmlFile.Close()

            ' The function returns 1 on success and 0 on any exception, after closing the file and
            ' showing the error message.
            DataToXml = 1
        Catch ex As Exception
            ' Only the underlying stream is closed, then the error is shown and 0 is returned.
            If XmlFile IsNot Nothing Then XmlFile.Close()
            ShowError("ファイルの書き出しに失敗しました")
            DataToXml = 0

        End Try

    End Function

End Class
