''' <summary>
''' Holds the program's shared interface texts (captions, prompts, status and error messages) as
''' public string fields that any form can read. GetMSG fills them with built-in Chinese defaults
''' and, when a non-zero language is selected, hands them to GetMSGJ, which swaps each text for the
''' result of GetLanguage. GetMSG must run before any form reads the fields, because they stay
''' Nothing until then. The SQL fields are only declared here and are set elsewhere.
''' </summary>
Module mMSG
    ''' <summary>
    ''' SQL1 to SQL6 are never assigned in this module, so they hold whatever other code last stored
    ''' in them.
    ''' </summary>
    Public SQL1 As String
    Public SQL2 As String
    Public SQL3 As String
    Public SQL4 As String
    Public SQL5 As String
    Public SQL6 As String
    ''' <summary>
    ''' Every MSG field is Nothing until GetMSG runs, so startup code must call GetMSG before any
    ''' message or caption is shown.
    ''' </summary>
    Public MSG1 As String
    Public MSG2 As String
    Public MSG3 As String
    Public MSG4 As String
    Public MSG5 As String
    Public MSG6 As String
    Public MSG7 As String
    Public MSG8 As String
    Public MSG9 As String
    Public MSG10 As String
    Public MSG11 As String
    Public MSG12 As String
    Public MSG13 As String
    Public MSG14 As String
    Public MSG15 As String
    Public MSG16 As String
    Public MSG17 As String
    Public MSG18 As String
    Public MSG19 As String
    Public MSG20 As String
    Public MSG21 As String
    Public MSG22 As String
    Public MSG23 As String
    Public MSG24 As String
    Public MSG25 As String
    Public MSG26 As String
    Public MSG27 As String
    Public MSG28 As String
    Public MSG29 As String
    Public MSG30 As String
    Public MSG31 As String
    Public MSG32 As String
    Public MSG33 As String
    Public MSG34 As String
    Public MSG35 As String
    Public MSG36 As String
    Public MSG37 As String
    Public MSG38 As String
    Public MSG39 As String
    Public MSG40 As String
    Public MSG41 As String
    Public MSG42 As String
    Public MSG43 As String
    Public MSG44 As String
    Public MSG45 As String
    Public MSG46 As String
    Public MSG47 As String
    Public MSG48 As String
    Public MSG49 As String
    Public MSG50 As String
    Public MSG51 As String
    Public MSG74 As String
    Public MSG75 As String
    Public MSG76 As String
    Public MSG77 As String
    Public MSG78 As String
    Public MSG79 As String
    Public MSG80 As String

    ''' <summary>
    ''' Assigns the default text of each message first and translates afterwards, so the Chinese
    ''' texts also act as lookup keys for translation.
    ''' </summary>
    Public Sub GetMSG()
        MSG1 = "序号"
        MSG2 = "最后修改人"
        MSG3 = "最后修改时间"
        MSG4 = "设置此基础资料"
        MSG5 = "共有"
        MSG6 = "条记录"
        MSG7 = "整数型字段，只能输入整数。"
        MSG8 = "数据保存失败，请检查是否输入了不合法的数据。"
        MSG9 = "，请稍候..."
        MSG10 = "提示"
        MSG11 = "请回答"
        MSG12 = "此文本框只能输入数字。"
        MSG13 = "此文本框只能输入日期。"
        MSG14 = "目前处于编辑状态，真的放弃保存吗？"
        MSG15 = "删除后不可恢复，真的要删除吗？"
        MSG16 = "此记录为空，不可删除。"
        MSG17 = "正在载入数据"
        MSG18 = "条件参数输入不全！"
        MSG19 = "此记录集无任何记录或找不到符合条件之记录。"
        MSG20 = "正在处理数据"
        MSG21 = "数据处理成功。"
        MSG22 = "成功保存数据。"
        ' In these captions the "&" makes the next letter the keyboard access key in Windows
        ' Forms, so "(&S)" lets Alt+S press the save button.
        MSG23 = "添加(&A)"
        MSG24 = "删除(&D)"
        MSG25 = "保存(&S)"
        MSG26 = "关闭(&C)"
        MSG27 = "取消(&N)"
        MSG28 = "确定(&O)"
        MSG29 = "帮助(&H)"
        MSG30 = "打印(&P)"
        MSG31 = "刷新(&R)"
        MSG32 = "修改(&E)"
        MSG33 = "月份输入错误。"
        MSG34 = "数据刷新完成。"
        MSG35 = "日期范围选择错误，起日期不能大于止日期。"
        MSG36 = "正在打开数据集"
        MSG37 = "记录位置:"
        MSG38 = "此列只能输入数值。"
        MSG39 = "浏览记录"
        MSG40 = "添加记录"
        MSG41 = "删除记录"
        MSG42 = "修改记录"
        MSG43 = "正在打开模块"
        MSG44 = "编辑范围"
        MSG45 = "分类树图"
        MSG46 = "自定义过滤条件"
        MSG47 = "选择编辑条件"
        MSG48 = "从:"
        MSG49 = "至:"
        MSG50 = "年:"
        MSG51 = "月:"
        MSG74 = "成功更新数据库。"
        MSG75 = "有数据新增或修改，但未更新数据库。真的放弃更新吗？"
        MSG76 = "删除并更新后不可恢复，真的要删除吗？"
        MSG77 = "最后修改:"
        MSG78 = "总成绩"
        MSG79 = "统一排号"

        ' A gLanguageID of 0 or below keeps the built-in Chinese texts, and any positive id
        ' translates them.
        If gLanguageID > 0 Then
            GetMSGJ()
        End If

    End Sub

    ''' <summary>
    ''' Passes each field's current text to GetLanguage as the key and overwrites the field with the
    ''' result, so it relies on GetMSG having just set the defaults; calling it a second time would
    ''' look up texts that are already translated.
    ''' </summary>
    Public Sub GetMSGJ()
        MSG1 = GetLanguage(MSG1)
        MSG2 = GetLanguage(MSG2)
        MSG3 = GetLanguage(MSG3)
        MSG4 = GetLanguage(MSG4)
        MSG5 = GetLanguage(MSG5)
        MSG6 = GetLanguage(MSG6)
        MSG7 = GetLanguage(MSG7)
        MSG8 = GetLanguage(MSG8)
        MSG9 = GetLanguage(MSG9)
        MSG10 = GetLanguage(MSG10)
        MSG11 = GetLanguage(MSG11)
        MSG12 = GetLanguage(MSG12)
        MSG13 = GetLanguage(MSG13)
        MSG14 = GetLanguage(MSG14)
        MSG15 = GetLanguage(MSG15)
        MSG16 = GetLanguage(MSG16)
        MSG17 = GetLanguage(MSG17)
        MSG18 = GetLanguage(MSG18)
        MSG19 = GetLanguage(MSG19)
        MSG20 = GetLanguage(MSG20)
        MSG21 = GetLanguage(MSG21)
        MSG22 = GetLanguage(MSG22)
        MSG23 = GetLanguage(MSG23)
        MSG24 = GetLanguage(MSG24)
        MSG25 = GetLanguage(MSG25)
        MSG26 = GetLanguage(MSG26)
        MSG27 = GetLanguage(MSG27)
        MSG28 = GetLanguage(MSG28)
        MSG29 = GetLanguage(MSG29)
        MSG30 = GetLanguage(MSG30)
        MSG31 = GetLanguage(MSG31)
        MSG32 = GetLanguage(MSG32)
        MSG33 = GetLanguage(MSG33)
        MSG34 = GetLanguage(MSG34)
        MSG35 = GetLanguage(MSG35)
        MSG36 = GetLanguage(MSG36)
        MSG37 = GetLanguage(MSG37)
        MSG38 = GetLanguage(MSG38)
        MSG39 = GetLanguage(MSG39)
        MSG40 = GetLanguage(MSG40)
        MSG41 = GetLanguage(MSG41)
        MSG42 = GetLanguage(MSG42)
        MSG43 = GetLanguage(MSG43)
        MSG44 = GetLanguage(MSG44)
        MSG45 = GetLanguage(MSG45)
        MSG46 = GetLanguage(MSG46)
        MSG47 = GetLanguage(MSG47)
        MSG48 = GetLanguage(MSG48)
        MSG49 = GetLanguage(MSG49)
        MSG50 = GetLanguage(MSG50)
        MSG51 = GetLanguage(MSG51)
        MSG74 = GetLanguage(MSG74)
        MSG75 = GetLanguage(MSG75)
        MSG76 = GetLanguage(MSG76)
        MSG77 = GetLanguage(MSG77)
        MSG78 = GetLanguage(MSG78)
        MSG79 = GetLanguage(MSG79)
        ' GetMSG gives MSG80 no default, so GetLanguage receives whatever MSG80 holds at this
        ' point, which is Nothing unless other code has set it.
        MSG80 = GetLanguage(MSG80)
    End Sub
End Module
