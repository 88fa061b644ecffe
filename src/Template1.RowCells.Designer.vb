Partial Public Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim CellStyle31 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border31 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle32 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border32 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle33 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border33 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle34 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border34 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle35 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border35 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle36 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border36 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle37 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border37 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle38 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border38 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle39 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border39 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle40 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border40 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle41 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border41 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle42 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border42 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle43 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border43 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle44 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border44 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle45 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border45 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle46 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border46 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle47 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border47 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle48 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border48 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle49 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border49 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle200 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim Border200 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        '
        'WEEK0_SYOKARITU
        '
        CellStyle31.BackColor = System.Drawing.SystemColors.Window
        Border31.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border31.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border31.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border31.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle31.Border = Border31
        CellStyle31.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle31.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle31.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle31.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle31.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.WEEK0_SYOKARITU.Style = CellStyle31
        Me.WEEK0_SYOKARITU.TabIndex = 0
        Me.WEEK0_SYOKARITU.Value = 123.0R
        '
        'TONYUBI
        '
        Me.TONYUBI.DataField = "TONYUBI"
        Me.TONYUBI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TONYUBI.Location = New System.Drawing.Point(656, 0)
        Me.TONYUBI.Name = "TONYUBI"
        Me.TONYUBI.ShowDropDownButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.TONYUBI.ShowSpinButtonInEditState = False
        Me.TONYUBI.Size = New System.Drawing.Size(105, 20)
        '
        'CellStyle32
        '
        CellStyle32.BackColor = System.Drawing.SystemColors.Window
        Border32.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border32.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border32.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border32.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle32.Border = Border32
        CellStyle32.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle32.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle32.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle32.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle32.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.TONYUBI.Style = CellStyle32
        Me.TONYUBI.TabIndex = 0
        Me.TONYUBI.Value = New Date(2011, 1, 1, 0, 0, 0, 0)
        '
        'TOSYO_UKIN
        '
        Me.TOSYO_UKIN.DataField = "TOSYO_UKIN"
        Me.TOSYO_UKIN.InterceptArrowKeys = False
        Me.TOSYO_UKIN.Location = New System.Drawing.Point(761, 0)
        Me.TOSYO_UKIN.Name = "TOSYO_UKIN"
        Me.TOSYO_UKIN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.TOSYO_UKIN.ShowSpinButtonInEditState = False
        Me.TOSYO_UKIN.Size = New System.Drawing.Size(118, 20)
        '
        'CellStyle33
        '
        CellStyle33.BackColor = System.Drawing.SystemColors.Window
        Border33.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border33.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border33.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border33.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle33.Border = Border33
        CellStyle33.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle33.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle33.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle33.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle33.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.TOSYO_UKIN.Style = CellStyle33
        Me.TOSYO_UKIN.TabIndex = 0
        Me.TOSYO_UKIN.ThousandsSeparator = True
        Me.TOSYO_UKIN.Value = 123456.0R
        '
        'URIAGE_KINGAKU
        '
        Me.URIAGE_KINGAKU.DataField = "URIAGE_KINGAKU"
        Me.URIAGE_KINGAKU.InterceptArrowKeys = False
        Me.URIAGE_KINGAKU.Location = New System.Drawing.Point(761, 40)
        Me.URIAGE_KINGAKU.Name = "URIAGE_KINGAKU"
        Me.URIAGE_KINGAKU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.URIAGE_KINGAKU.ShowSpinButtonInEditState = False
        Me.URIAGE_KINGAKU.Size = New System.Drawing.Size(118, 20)
        '
        'CellStyle34
        '
        CellStyle34.BackColor = System.Drawing.SystemColors.Window
        Border34.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border34.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border34.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border34.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle34.Border = Border34
        CellStyle34.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle34.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle34.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle34.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle34.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.URIAGE_KINGAKU.Style = CellStyle34
        Me.URIAGE_KINGAKU.TabIndex = 0
        Me.URIAGE_KINGAKU.ThousandsSeparator = True
        Me.URIAGE_KINGAKU.Value = 12345.0R
        '
        'HINBAN
        '
        Me.HINBAN.DataField = "HINBAN"
        Me.HINBAN.Location = New System.Drawing.Point(24, 20)
        Me.HINBAN.Name = "HINBAN"
        Me.HINBAN.Size = New System.Drawing.Size(191, 20)
        '
        'CellStyle35
        '
        CellStyle35.BackColor = System.Drawing.SystemColors.Window
        Border35.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border35.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border35.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border35.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle35.Border = Border35
        CellStyle35.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle35.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle35.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle35.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle35.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle35.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        CellStyle35.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        CellStyle35.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        CellStyle35.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.HINBAN.Style = CellStyle35
        Me.HINBAN.TabIndex = 0
        Me.HINBAN.Value = "123456789012345"
        '
        'URIAGE_KOSU
        '
        Me.URIAGE_KOSU.DataField = "URIAGE_KOSU"
        Me.URIAGE_KOSU.InterceptArrowKeys = False
        Me.URIAGE_KOSU.Location = New System.Drawing.Point(215, 20)
        Me.URIAGE_KOSU.Name = "URIAGE_KOSU"
        Me.URIAGE_KOSU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.URIAGE_KOSU.ShowSpinButtonInEditState = False
        Me.URIAGE_KOSU.Size = New System.Drawing.Size(105, 20)
        '
        'CellStyle36
        '
        CellStyle36.BackColor = System.Drawing.SystemColors.Window
        Border36.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border36.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border36.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border36.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle36.Border = Border36
        CellStyle36.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle36.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle36.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle36.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle36.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.URIAGE_KOSU.Style = CellStyle36
        Me.URIAGE_KOSU.TabIndex = 0
        Me.URIAGE_KOSU.ThousandsSeparator = True
        Me.URIAGE_KOSU.Value = 12345678.0R
        '
        'WEEK1
        '
        Me.WEEK1.DataField = "WEEK1"
        Me.WEEK1.Location = New System.Drawing.Point(320, 20)
        Me.WEEK1.Name = "WEEK1"
        Me.WEEK1.Size = New System.Drawing.Size(61, 20)
        '
        'CellStyle37
        '
        CellStyle37.BackColor = System.Drawing.SystemColors.Window
        Border37.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border37.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border37.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border37.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle37.Border = Border37
        CellStyle37.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle37.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle37.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle37.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle37.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle37.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle37.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        CellStyle37.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        CellStyle37.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.WEEK1.Style = CellStyle37
        Me.WEEK1.TabIndex = 0
        Me.WEEK1.Value = "１週目"
        '
        'WEEK1_URIAGE
        '
        Me.WEEK1_URIAGE.DataField = "WEEK1_URIAGE"
        Me.WEEK1_URIAGE.InterceptArrowKeys = False
        Me.WEEK1_URIAGE.Location = New System.Drawing.Point(381, 20)
        Me.WEEK1_URIAGE.Name = "WEEK1_URIAGE"
        Me.WEEK1_URIAGE.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.WEEK1_URIAGE.ShowSpinButtonInEditState = False
        Me.WEEK1_URIAGE.Size = New System.Drawing.Size(100, 20)
        '
        'CellStyle38
        '
        CellStyle38.BackColor = System.Drawing.SystemColors.Window
        Border38.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border38.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border38.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border38.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle38.Border = Border38
        CellStyle38.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle38.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle38.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle38.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle38.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.WEEK1_URIAGE.Style = CellStyle38
        Me.WEEK1_URIAGE.TabIndex = 0
        Me.WEEK1_URIAGE.ThousandsSeparator = True
        Me.WEEK1_URIAGE.Value = 12345.0R
        '
        'WEEK1_ZAIKO
        '
        Me.WEEK1_ZAIKO.DataField = "WEEK1_ZAIKO"
        Me.WEEK1_ZAIKO.InterceptArrowKeys = False
        Me.WEEK1_ZAIKO.Location = New System.Drawing.Point(481, 20)
        Me.WEEK1_ZAIKO.Name = "WEEK1_ZAIKO"
        Me.WEEK1_ZAIKO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.WEEK1_ZAIKO.ShowSpinButtonInEditState = False
        Me.WEEK1_ZAIKO.Size = New System.Drawing.Size(92, 20)
        '
        'CellStyle39
        '
        CellStyle39.BackColor = System.Drawing.SystemColors.Window
        Border39.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border39.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border39.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border39.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle39.Border = Border39
        CellStyle39.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle39.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle39.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle39.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle39.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.WEEK1_ZAIKO.Style = CellStyle39
        Me.WEEK1_ZAIKO.TabIndex = 0
        Me.WEEK1_ZAIKO.ThousandsSeparator = True
        Me.WEEK1_ZAIKO.Value = 12345.0R
        '
        'WEEK1_SYOKARITU
        '
        Me.WEEK1_SYOKARITU.DataField = "WEEK1_SYOKARITU"
        Me.WEEK1_SYOKARITU.DecimalPlaces = 1
        Me.WEEK1_SYOKARITU.InterceptArrowKeys = False
        Me.WEEK1_SYOKARITU.Location = New System.Drawing.Point(573, 20)
        Me.WEEK1_SYOKARITU.Name = "WEEK1_SYOKARITU"
        Me.WEEK1_SYOKARITU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.WEEK1_SYOKARITU.ShowSpinButtonInEditState = False
        Me.WEEK1_SYOKARITU.Size = New System.Drawing.Size(83, 20)
        '
        'CellStyle40
        '
        CellStyle40.BackColor = System.Drawing.SystemColors.Window
        Border40.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border40.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border40.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border40.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle40.Border = Border40
        CellStyle40.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle40.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle40.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle40.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle40.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle40.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.WEEK1_SYOKARITU.Style = CellStyle40
        Me.WEEK1_SYOKARITU.TabIndex = 0
        Me.WEEK1_SYOKARITU.Value = 123.0R
        '
        'ZAIRYU_NISSU
        '
        Me.ZAIRYU_NISSU.DataField = "ZAIRYU_NISSU"
        Me.ZAIRYU_NISSU.InterceptArrowKeys = False
        Me.ZAIRYU_NISSU.Location = New System.Drawing.Point(656, 20)
        Me.ZAIRYU_NISSU.Name = "ZAIRYU_NISSU"
        Me.ZAIRYU_NISSU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.ZAIRYU_NISSU.ShowSpinButtonInEditState = False
        Me.ZAIRYU_NISSU.Size = New System.Drawing.Size(105, 20)
        '
        'CellStyle41
        '
        CellStyle41.BackColor = System.Drawing.SystemColors.Window
        Border41.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border41.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border41.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border41.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle41.Border = Border41
        CellStyle41.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle41.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle41.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle41.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle41.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle41.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.ZAIRYU_NISSU.Style = CellStyle41
        Me.ZAIRYU_NISSU.TabIndex = 0
        Me.ZAIRYU_NISSU.ThousandsSeparator = True
        Me.ZAIRYU_NISSU.Value = 12345.0R
        '
        'BAIHENBI
        '
        Me.BAIHENBI.DataField = "BAIHENBI"
        Me.BAIHENBI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.BAIHENBI.Location = New System.Drawing.Point(656, 40)
        Me.BAIHENBI.Name = "BAIHENBI"
        Me.BAIHENBI.ShowDropDownButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.BAIHENBI.ShowSpinButtonInEditState = False
        Me.BAIHENBI.Size = New System.Drawing.Size(105, 20)
        '
        'CellStyle42
        '
        CellStyle42.BackColor = System.Drawing.SystemColors.Window
        Border42.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border42.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border42.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border42.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle42.Border = Border42
        CellStyle42.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle42.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle42.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle42.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle42.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle42.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.BAIHENBI.Style = CellStyle42
        Me.BAIHENBI.TabIndex = 1
        Me.BAIHENBI.Value = New Date(2011, 1, 1, 0, 0, 0, 0)
        '
        'ARARIEKI
        '
        Me.ARARIEKI.DataField = "ARARIEKI"
        Me.ARARIEKI.InterceptArrowKeys = False
        Me.ARARIEKI.Location = New System.Drawing.Point(761, 60)
        Me.ARARIEKI.Name = "ARARIEKI"
        Me.ARARIEKI.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.ARARIEKI.ShowSpinButtonInEditState = False
        Me.ARARIEKI.Size = New System.Drawing.Size(118, 20)
        '
        'CellStyle43
        '
        CellStyle43.BackColor = System.Drawing.SystemColors.Window
        Border43.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border43.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border43.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border43.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle43.Border = Border43
        CellStyle43.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle43.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle43.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle43.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle43.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle43.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.ARARIEKI.Style = CellStyle43
        Me.ARARIEKI.TabIndex = 2
        Me.ARARIEKI.ThousandsSeparator = True
        Me.ARARIEKI.Value = 12345.0R
        '
        'JAN_NM
        '
        Me.JAN_NM.DataField = "JAN_NM"
        Me.JAN_NM.Location = New System.Drawing.Point(24, 40)
        Me.JAN_NM.Name = "JAN_NM"
        Me.JAN_NM.Size = New System.Drawing.Size(191, 40)
        '
        'CellStyle44
        '
        CellStyle44.BackColor = System.Drawing.SystemColors.Window
        Border44.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border44.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border44.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle44.Border = Border44
        CellStyle44.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle44.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle44.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle44.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle44.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle44.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        CellStyle44.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        CellStyle44.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        CellStyle44.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.JAN_NM.Style = CellStyle44
        Me.JAN_NM.TabIndex = 9
        Me.JAN_NM.Value = "商品名 カラー サイズ"
        '
        'ZAIKO_KOSU
        '
        Me.ZAIKO_KOSU.DataField = "ZAIKO_KOSU"
        Me.ZAIKO_KOSU.InterceptArrowKeys = False
        Me.ZAIKO_KOSU.Location = New System.Drawing.Point(215, 40)
        Me.ZAIKO_KOSU.Name = "ZAIKO_KOSU"
        Me.ZAIKO_KOSU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.ZAIKO_KOSU.ShowSpinButtonInEditState = False
        Me.ZAIKO_KOSU.Size = New System.Drawing.Size(105, 20)
        '
        'CellStyle45
        '
        CellStyle45.BackColor = System.Drawing.SystemColors.Window
        Border45.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border45.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border45.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border45.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle45.Border = Border45
        CellStyle45.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle45.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle45.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle45.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle45.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle45.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.ZAIKO_KOSU.Style = CellStyle45
        Me.ZAIKO_KOSU.TabIndex = 0
        Me.ZAIKO_KOSU.ThousandsSeparator = True
        Me.ZAIKO_KOSU.Value = 12345678.0R
        '
        'WEEK2
        '
        Me.WEEK2.DataField = "WEEK2"
        Me.WEEK2.Location = New System.Drawing.Point(320, 40)
        Me.WEEK2.Name = "WEEK2"
        Me.WEEK2.Size = New System.Drawing.Size(61, 20)
        '
        'CellStyle46
        '
        CellStyle46.BackColor = System.Drawing.SystemColors.Window
        Border46.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border46.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border46.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border46.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle46.Border = Border46
        CellStyle46.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle46.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle46.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle46.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle46.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle46.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle46.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        CellStyle46.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        CellStyle46.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.WEEK2.Style = CellStyle46
        Me.WEEK2.TabIndex = 0
        Me.WEEK2.Value = "２週目"
        '
        'WEEK2_URIAGE
        '
        Me.WEEK2_URIAGE.DataField = "WEEK2_URIAGE"
        Me.WEEK2_URIAGE.InterceptArrowKeys = False
        Me.WEEK2_URIAGE.Location = New System.Drawing.Point(381, 40)
        Me.WEEK2_URIAGE.Name = "WEEK2_URIAGE"
        Me.WEEK2_URIAGE.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.WEEK2_URIAGE.ShowSpinButtonInEditState = False
        Me.WEEK2_URIAGE.Size = New System.Drawing.Size(100, 20)
        '
        'CellStyle47
        '
        CellStyle47.BackColor = System.Drawing.SystemColors.Window
        Border47.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border47.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border47.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border47.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle47.Border = Border47
        CellStyle47.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle47.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle47.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle47.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle47.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle47.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.WEEK2_URIAGE.Style = CellStyle47
        Me.WEEK2_URIAGE.TabIndex = 0
        Me.WEEK2_URIAGE.ThousandsSeparator = True
        Me.WEEK2_URIAGE.Value = 12345.0R
        '
        'WEEK2_ZAIKO
        '
        Me.WEEK2_ZAIKO.DataField = "WEEK2_ZAIKO"
        Me.WEEK2_ZAIKO.InterceptArrowKeys = False
        Me.WEEK2_ZAIKO.Location = New System.Drawing.Point(481, 40)
        Me.WEEK2_ZAIKO.Name = "WEEK2_ZAIKO"
        Me.WEEK2_ZAIKO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.WEEK2_ZAIKO.ShowSpinButtonInEditState = False
        Me.WEEK2_ZAIKO.Size = New System.Drawing.Size(92, 20)
        '
        'CellStyle48
        '
        CellStyle48.BackColor = System.Drawing.SystemColors.Window
        Border48.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border48.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border48.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border48.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle48.Border = Border48
        CellStyle48.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle48.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle48.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle48.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle48.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle48.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.WEEK2_ZAIKO.Style = CellStyle48
        Me.WEEK2_ZAIKO.TabIndex = 0
        Me.WEEK2_ZAIKO.ThousandsSeparator = True
        Me.WEEK2_ZAIKO.Value = 12345.0R
        '
        'WEEK2_SYOKARITU
        '
        Me.WEEK2_SYOKARITU.DataField = "WEEK2_SYOKARITU"
        Me.WEEK2_SYOKARITU.DecimalPlaces = 1
        Me.WEEK2_SYOKARITU.InterceptArrowKeys = False
        Me.WEEK2_SYOKARITU.Location = New System.Drawing.Point(573, 40)
        Me.WEEK2_SYOKARITU.Name = "WEEK2_SYOKARITU"
        Me.WEEK2_SYOKARITU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.WEEK2_SYOKARITU.ShowSpinButtonInEditState = False
        Me.WEEK2_SYOKARITU.Size = New System.Drawing.Size(83, 20)
        '
        'CellStyle49
        '
        CellStyle49.BackColor = System.Drawing.SystemColors.Window
        Border49.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border49.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border49.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border49.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle49.Border = Border49
        CellStyle49.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle49.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle49.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle49.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle49.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle49.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.WEEK2_SYOKARITU.Style = CellStyle49
        Me.WEEK2_SYOKARITU.TabIndex = 0
        Me.WEEK2_SYOKARITU.Value = 123.0R
        '
        'DKIN
        '
        Me.DKIN.DataField = "DKIN"
        Me.DKIN.DecimalPlaces = 2
        Me.DKIN.InterceptArrowKeys = False
        Me.DKIN.Location = New System.Drawing.Point(761, 20)
        Me.DKIN.Name = "DKIN"
        Me.DKIN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.DKIN.ShowSpinButtonInEditState = False
        Me.DKIN.Size = New System.Drawing.Size(118, 20)
        '
        'CellStyle200
        '
        CellStyle200.BackColor = System.Drawing.SystemColors.Window
        Border200.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border200.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border200.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border200.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle200.Border = Border200
        CellStyle200.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle200.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle200.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle200.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle200.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Sentence
        CellStyle200.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle200.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Emboss
        Me.DKIN.Style = CellStyle200
        Me.DKIN.TabIndex = 3
        Me.DKIN.ThousandsSeparator = True
        Me.DKIN.Value = 12345.0R
        '
        'BAIHEN_UKIN
        '
        Me.BAIHEN_UKIN.DataField = "BAIHEN_UKIN"
        Me.BAIHEN_UKIN.InterceptArrowKeys = False
        Me.BAIHEN_UKIN.Location = New System.Drawing.Point(656, 60)
        Me.BAIHEN_UKIN.Name = "BAIHEN_UKIN"
        Me.BAIHEN_UKIN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.BAIHEN_UKIN.ShowSpinButtonInEditState = False
        Me.BAIHEN_UKIN.Size = New System.Drawing.Size(105, 20)
    End Sub

End Class
