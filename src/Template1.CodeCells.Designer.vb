Partial Public Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder1 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder2 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder3 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder4 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder5 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder6 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder7 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder8 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle9 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder9 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle10 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder10 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle11 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder11 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle12 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder12 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle17 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder17 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle20 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder20 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle21 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellBorder21 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()

        '
        'CellStyle1
        '
        CellStyle1.BackColor = System.Drawing.SystemColors.Window
        CellBorder1.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder1.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder1.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder1.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle1.Border = CellBorder1
        CellStyle1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle1.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle1.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.BAIHEN_UKIN.Style = CellStyle1
        Me.BAIHEN_UKIN.TabIndex = 4
        Me.BAIHEN_UKIN.ThousandsSeparator = True
        Me.BAIHEN_UKIN.Value = 123456.0R
        '
        'SYOKARITU
        '
        Me.SYOKARITU.DataField = "SYOKARITU"
        Me.SYOKARITU.DecimalPlaces = 1
        Me.SYOKARITU.InterceptArrowKeys = False
        Me.SYOKARITU.Location = New System.Drawing.Point(215, 60)
        Me.SYOKARITU.Name = "SYOKARITU"
        Me.SYOKARITU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.ShowForCurrentCell
        Me.SYOKARITU.ShowSpinButtonInEditState = False
        Me.SYOKARITU.Size = New System.Drawing.Size(105, 20)
        'CellStyle2
        '
        CellStyle2.BackColor = System.Drawing.SystemColors.Window
        CellBorder2.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder2.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder2.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder2.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle2.Border = CellBorder2
        CellStyle2.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle2.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle2.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle2.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.SYOKARITU.Style = CellStyle2
        Me.SYOKARITU.TabIndex = 0
        Me.SYOKARITU.Value = 123.0R
        '
        'WEEK3
        '
        Me.WEEK3.DataField = "WEEK3"
        Me.WEEK3.Location = New System.Drawing.Point(320, 60)
        Me.WEEK3.Name = "WEEK3"
        Me.WEEK3.Size = New System.Drawing.Size(61, 20)
        'CellStyle3
        '
        CellStyle3.BackColor = System.Drawing.SystemColors.Window
        CellBorder3.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder3.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder3.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder3.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle3.Border = CellBorder3
        CellStyle3.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle3.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle3.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle3.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle3.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle3.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        CellStyle3.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.WEEK3.Style = CellStyle3
        Me.WEEK3.TabIndex = 0
        Me.WEEK3.Value = "３週目"
        '
        'WEEK3_URIAGE
        '
        Me.WEEK3_URIAGE.DataField = "WEEK3_URIAGE"
        Me.WEEK3_URIAGE.InterceptArrowKeys = False
        Me.WEEK3_URIAGE.Location = New System.Drawing.Point(381, 60)
        Me.WEEK3_URIAGE.Name = "WEEK3_URIAGE"
        Me.WEEK3_URIAGE.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.ShowForCurrentCell
        Me.WEEK3_URIAGE.ShowSpinButtonInEditState = False
        Me.WEEK3_URIAGE.Size = New System.Drawing.Size(100, 20)
        'CellStyle4
        '
        CellStyle4.BackColor = System.Drawing.SystemColors.Window
        CellBorder4.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder4.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder4.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder4.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle4.Border = CellBorder4
        CellStyle4.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle4.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle4.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle4.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.WEEK3_URIAGE.Style = CellStyle4
        Me.WEEK3_URIAGE.TabIndex = 0
        Me.WEEK3_URIAGE.ThousandsSeparator = True
        Me.WEEK3_URIAGE.Value = 12345.0R
        '
        'WEEK3_ZAIKO
        '
        Me.WEEK3_ZAIKO.DataField = "WEEK3_ZAIKO"
        Me.WEEK3_ZAIKO.InterceptArrowKeys = False
        Me.WEEK3_ZAIKO.Location = New System.Drawing.Point(481, 60)
        Me.WEEK3_ZAIKO.Name = "WEEK3_ZAIKO"
        Me.WEEK3_ZAIKO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.ShowForCurrentCell
        Me.WEEK3_ZAIKO.ShowSpinButtonInEditState = False
        Me.WEEK3_ZAIKO.Size = New System.Drawing.Size(92, 20)
        'CellStyle5
        '
        CellStyle5.BackColor = System.Drawing.SystemColors.Window
        CellBorder5.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder5.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder5.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder5.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle5.Border = CellBorder5
        CellStyle5.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle5.ImeMode = System.Windows.Forms.ImeMode.Disable
        CellStyle5.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle5.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle5.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.WEEK3_ZAIKO.Style = CellStyle5
        Me.WEEK3_ZAIKO.TabIndex = 0
        Me.WEEK3_ZAIKO.ThousandsSeparator = True
        Me.WEEK3_ZAIKO.Value = 12345.0R
        '
        'WEEK3_SYOKARITU
        '
        Me.WEEK3_SYOKARITU.DataField = "WEEK3_SYOKARITU"
        Me.WEEK3_SYOKARITU.DecimalPlaces = 1
        Me.WEEK3_SYOKARITU.InterceptArrowKeys = False
        Me.WEEK3_SYOKARITU.Location = New System.Drawing.Point(573, 60)
        Me.WEEK3_SYOKARITU.Name = "WEEK3_SYOKARITU"
        Me.WEEK3_SYOKARITU.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.ShowForCurrentCell
        Me.WEEK3_SYOKARITU.ShowSpinButtonInEditState = False
        Me.WEEK3_SYOKARITU.Size = New System.Drawing.Size(83, 20)
        'CellStyle6
        '
        CellStyle6.BackColor = System.Drawing.SystemColors.Window
        CellBorder6.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder6.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder6.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder6.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle6.Border = CellBorder6
        CellStyle6.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle6.ImeMode = System.Windows.Forms.ImeMode.Disable
        CellStyle6.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle6.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle6.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.WEEK3_SYOKARITU.Style = CellStyle6
        Me.WEEK3_SYOKARITU.TabIndex = 0
        Me.WEEK3_SYOKARITU.Value = 123.0R
        '
        'SEQ
        '
        Me.SEQ.DataField = "SEQ"
        Me.SEQ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SEQ.Location = New System.Drawing.Point(0, 0)
        Me.SEQ.Name = "SEQ"
        Me.SEQ.ShowIndicator = False
        Me.SEQ.Size = New System.Drawing.Size(24, 80)
        'CellStyle7
        '
        CellStyle7.BackColor = System.Drawing.SystemColors.Control
        CellStyle7.Border = CellBorder7
        CellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        CellStyle7.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle7.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle7.TextAngle = 0.0!
        CellStyle7.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle7.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        CellStyle7.TextIndent = 0
        CellStyle7.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.SEQ.Style = CellStyle7
        Me.SEQ.TabIndex = 0
        Me.SEQ.Value = "1"
        '
        'MAKER
        '
        Me.MAKER.DataField = "MAKER"
        Me.MAKER.Location = New System.Drawing.Point(879, 20)
        Me.MAKER.Name = "MAKER"
        Me.MAKER.Size = New System.Drawing.Size(102, 20)
        'CellStyle8
        '
        CellStyle8.BackColor = System.Drawing.SystemColors.Window
        CellBorder8.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder8.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder8.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder8.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle8.Border = CellBorder8
        CellStyle8.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle8.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle8.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle8.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle8.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle8.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.MAKER.Style = CellStyle8
        Me.MAKER.TabIndex = 10
        Me.MAKER.Value = "123456789"
        '
        'SIIRE
        '
        Me.SIIRE.DataField = "SIIRE"
        Me.SIIRE.Location = New System.Drawing.Point(879, 0)
        Me.SIIRE.Name = "SIIRE"
        Me.SIIRE.Size = New System.Drawing.Size(102, 20)
        'CellStyle9
        '
        CellStyle9.BackColor = System.Drawing.SystemColors.Window
        CellBorder9.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder9.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder9.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder9.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle9.Border = CellBorder9
        CellStyle9.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle9.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle9.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle9.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle9.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle9.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.SIIRE.Style = CellStyle9
        Me.SIIRE.TabIndex = 11
        Me.SIIRE.Value = "123456789"
        '
        'BUMON
        '
        Me.BUMON.DataField = "BUMON"
        Me.BUMON.Location = New System.Drawing.Point(879, 40)
        Me.BUMON.Name = "BUMON"
        Me.BUMON.Size = New System.Drawing.Size(102, 20)
        'CellStyle10
        '
        CellStyle10.BackColor = System.Drawing.SystemColors.Window
        CellBorder10.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder10.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder10.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder10.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle10.Border = CellBorder10
        CellStyle10.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle10.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle10.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle10.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle10.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle10.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.BUMON.Style = CellStyle10
        Me.BUMON.TabIndex = 12
        Me.BUMON.Value = "123456789"
        '
        'KISETU
        '
        Me.KISETU.DataField = "KISETU"
        Me.KISETU.Location = New System.Drawing.Point(879, 60)
        Me.KISETU.Name = "KISETU"
        Me.KISETU.Size = New System.Drawing.Size(102, 20)
        'CellStyle11
        '
        CellStyle11.BackColor = System.Drawing.SystemColors.Window
        CellBorder11.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder11.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder11.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder11.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle11.Border = CellBorder11
        CellStyle11.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle11.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle11.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle11.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle11.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle11.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.KISETU.Style = CellStyle11
        Me.KISETU.TabIndex = 13
        Me.KISETU.Value = "123456789"
        '
        'TANTO
        '
        Me.TANTO.DataField = "TANTO"
        Me.TANTO.Location = New System.Drawing.Point(981, 0)
        Me.TANTO.Name = "TANTO"
        Me.TANTO.Size = New System.Drawing.Size(102, 20)
        'CellStyle12
        '
        CellStyle12.BackColor = System.Drawing.SystemColors.Window
        CellBorder12.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder12.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder12.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder12.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle12.Border = CellBorder12
        CellStyle12.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle12.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle12.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle12.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle12.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle12.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.TANTO.Style = CellStyle12
        Me.TANTO.TabIndex = 14
        Me.TANTO.Value = "123456789"
        '
        'CLAS
        '
        Me.CLAS.DataField = "CLASS"
        Me.CLAS.Location = New System.Drawing.Point(981, 20)
        Me.CLAS.Name = "CLAS"
        Me.CLAS.Size = New System.Drawing.Size(102, 20)
        'CellStyle17
        '
        CellStyle17.BackColor = System.Drawing.SystemColors.Window
        CellBorder17.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder17.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder17.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder17.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle17.Border = CellBorder17
        CellStyle17.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle17.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle17.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle17.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle17.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle17.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.CLAS.Style = CellStyle17
        Me.CLAS.TabIndex = 15
        Me.CLAS.Value = "123456789"
        '
        'REPORT
        '
        Me.REPORT.DataField = "REPORT"
        Me.REPORT.Location = New System.Drawing.Point(981, 40)
        Me.REPORT.Name = "REPORT"
        Me.REPORT.Size = New System.Drawing.Size(102, 20)
        'CellStyle20
        '
        CellStyle20.BackColor = System.Drawing.SystemColors.Window
        CellBorder20.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder20.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder20.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder20.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle20.Border = CellBorder20
        CellStyle20.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle20.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle20.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle20.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle20.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle20.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle20.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.REPORT.Style = CellStyle20
        Me.REPORT.TabIndex = 16
        Me.REPORT.Value = "123456789"
        '
        'LabelCell6
        '
        Me.LabelCell6.Location = New System.Drawing.Point(981, 60)
        Me.LabelCell6.Name = "LabelCell6"
        Me.LabelCell6.Size = New System.Drawing.Size(102, 20)
        'CellStyle21
        '
        CellStyle21.BackColor = System.Drawing.SystemColors.Window
        CellBorder21.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder21.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder21.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellBorder21.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle21.Border = CellBorder21
        CellStyle21.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle21.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle21.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle21.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Disable
        CellStyle21.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle21.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle21.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.LabelCell6.Style = CellStyle21
        Me.LabelCell6.TabIndex = 17
        '
        'Template1
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Height = 157
        Me.Width = 1083
    End Sub
End Class
