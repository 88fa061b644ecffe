' Stand-in for another program's detail screen: the products (SYOHN) of one maker and 品番.
Imports System.IO
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client

Namespace H8410MT

    ''' <summary>
    ''' Lists the SYOHN rows of mstrHINBAN whose maker is mintMAKER (or whose supplier is, when the
    ''' company's SYSTM.MAKER_SIIRE_SW is 1). Reads the connection and company from
    ''' INI\初期設定.xml beside the program and opens its own connection.
    ''' </summary>
    Public Class frmH8410MT
        Inherits Form

        Public mintMAKER As Integer
        Public mstrHINBAN As String

        Private ReadOnly dgvList As New DataGridView
        Private ReadOnly btnClose As New Button

        Public Sub New()
            With dgvList
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End With
            btnClose.Text = "閉じる"
            btnClose.Size = New Size(84, 28)
            AddHandler btnClose.Click, Sub() Close()
            Dim pnlButtons As New FlowLayoutPanel With {
                .Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
            pnlButtons.Controls.Add(btnClose)

            Controls.Add(dgvList)
            Controls.Add(pnlButtons)
            CancelButton = btnClose
            ClientSize = New Size(760, 420)
            StartPosition = FormStartPosition.CenterParent
            ShowInTaskbar = False
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim strHinban As String = If(mstrHINBAN, "").Trim()
            Dim dtb As New DataTable
            For Each strCol As String In {"店舗", "商品コード", "品番", "品名", "カラー", "サイズ", "売価", "投入日"}
                dtb.Columns.Add(strCol)
            Next

            Dim intSwitch As Integer = 0
            Try
                Dim udtIni As clsCommDB.XmlInitData
                Using stream As New FileStream(Path.Combine(Application.StartupPath, "INI", "初期設定.xml"), FileMode.Open, FileAccess.Read)
                    udtIni = CType(New XmlSerializer(GetType(clsCommDB.XmlInitData)).Deserialize(stream), clsCommDB.XmlInitData)
                End Using
                Dim intKaisya As Integer = CInt(udtIni.Xml会社)

                Using cnn As New OracleConnection(udtIni.XmlDB接続)
                    cnn.Open()
                    Dim cmd As New OracleCommand("SELECT MAKER_SIIRE_SW FROM SYSTM WHERE KAISYA = :KAISYA", cnn)
                    cmd.BindByName = True
                    cmd.Parameters.Add(New OracleParameter("KAISYA", intKaisya))
                    Dim rdr As OracleDataReader = cmd.ExecuteReader()
                    If rdr.Read() AndAlso Not IsDBNull(rdr.Item("MAKER_SIIRE_SW")) Then intSwitch = CInt(rdr.Item("MAKER_SIIRE_SW"))
                    rdr.Close()

                    cmd = New OracleCommand(
                        "SELECT TENPO, CD, HINBAN, NM, COLOR, SSIZE, UKIN, SSDATE FROM SYOHN" &
                        " WHERE KAISYA = :KAISYA AND " & If(intSwitch = 0, "MAKER", "SIIRE") & " = :MAKER AND HINBAN = :HINBAN" &
                        " ORDER BY TENPO, CD", cnn)
                    cmd.BindByName = True
                    cmd.Parameters.Add(New OracleParameter("KAISYA", intKaisya))
                    cmd.Parameters.Add(New OracleParameter("MAKER", mintMAKER))
                    cmd.Parameters.Add(New OracleParameter("HINBAN", strHinban))
                    rdr = cmd.ExecuteReader()
                    While rdr.Read()
                        dtb.Rows.Add((From strCol In {"TENPO", "CD", "HINBAN", "NM", "COLOR", "SSIZE", "UKIN", "SSDATE"}
                                      Select If(IsDBNull(rdr.Item(strCol)), "", rdr.Item(strCol).ToString().Trim())).ToArray())
                    End While
                    rdr.Close()
                End Using
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "商品明細", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Text = String.Format("商品明細  {0}：{1}  品番：{2}", If(intSwitch = 0, "メーカー", "仕入先"), mintMAKER, strHinban)
            dgvList.DataSource = dtb
            For Each strCol As String In {"店舗", "商品コード", "売価", "投入日"}
                dgvList.Columns(strCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
            dgvList.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

    End Class

End Namespace
