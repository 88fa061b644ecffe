' Stand-in for the vendor's section-report engine: the Windows Forms viewer of a finished document.
Imports GrapeCity.ActiveReports.Document

Namespace GrapeCity.ActiveReports.Viewer.Win

    ''' <summary>
    ''' Shows a SectionDocument one page at a time in a scrollable area, with a toolbar to print,
    ''' turn pages (also PageUp/PageDown) and a "n / total" page counter; pages are shown at their natural size.
    ''' </summary>
    Public Class Viewer
        Inherits UserControl

        Private ReadOnly mToolBar As New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly mPrintButton As New ToolStripButton("印刷")
        Private ReadOnly mPrevButton As New ToolStripButton("< 前頁")
        Private ReadOnly mNextButton As New ToolStripButton("次頁 >")
        Private ReadOnly mPageLabel As New ToolStripLabel()
        Private ReadOnly mScrollPanel As New Panel() With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace}
        Private ReadOnly mPicture As New PictureBox() With {.SizeMode = PictureBoxSizeMode.StretchImage, .BackColor = Color.White}
        Private mDocument As SectionDocument
        Private mPage As Integer

        ''' <summary>Printer used by Print and the toolbar's print button; empty means the default printer.</summary>
        Public Property PrinterName As String = ""

        Public Sub New()
            mToolBar.Items.AddRange(New ToolStripItem() {mPrintButton, New ToolStripSeparator(), mPrevButton, mPageLabel, mNextButton})
            mScrollPanel.Controls.Add(mPicture)
            Controls.Add(mScrollPanel)
            Controls.Add(mToolBar)
            AddHandler mPrintButton.Click, AddressOf PrintButton_Click
            AddHandler mPrevButton.Click, Sub() CurrentPage -= 1
            AddHandler mNextButton.Click, Sub() CurrentPage += 1
            AddHandler mScrollPanel.Resize, Sub() PlacePicture()
            ShowPage()
        End Sub

        Public Property Document As SectionDocument
            Get
                Return mDocument
            End Get
            Set(value As SectionDocument)
                mDocument = value
                mPage = 1
                ShowPage()
            End Set
        End Property

        ''' <summary>The page shown, from 1; values outside the document are clamped.</summary>
        Private Property CurrentPage As Integer
            Get
                Return mPage
            End Get
            Set(value As Integer)
                mPage = Math.Max(1, Math.Min(value, PageCount))
                ShowPage()
            End Set
        End Property

        ''' <summary>Prints the whole document on PrinterName (default printer when empty).</summary>
        Public Sub Print()
            If mDocument IsNot Nothing Then mDocument.Print(PrinterName)
        End Sub

        Private ReadOnly Property PageCount As Integer
            Get
                Return If(mDocument Is Nothing, 0, mDocument.Pages.Count)
            End Get
        End Property

        Private Sub PrintButton_Click(sender As Object, e As EventArgs)
            Try
                Cursor = Cursors.WaitCursor
                Print()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "印刷できませんでした", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = Cursors.Default
            End Try
        End Sub

        Private Sub ShowPage()
            Dim count As Integer = PageCount
            mPicture.Visible = count > 0
            If count > 0 Then
                Dim img As Image = mDocument.Pages(mPage - 1)
                mPicture.Image = img
                mPicture.Size = img.Size
                mScrollPanel.AutoScrollPosition = Point.Empty
                PlacePicture()
            Else
                mPicture.Image = Nothing
            End If
            mPageLabel.Text = If(count > 0, mPage & " / " & count, "0 / 0")
            mPrintButton.Enabled = count > 0
            mPrevButton.Enabled = mPage > 1
            mNextButton.Enabled = mPage < count
        End Sub

        ''' <summary>Centres the page horizontally when it is narrower than the view.</summary>
        Private Sub PlacePicture()
            Dim x As Integer = Math.Max(8, (mScrollPanel.ClientSize.Width - mPicture.Width) \ 2)
            mPicture.Location = New Point(x + mScrollPanel.AutoScrollPosition.X, 8 + mScrollPanel.AutoScrollPosition.Y)
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.PageDown
                    CurrentPage += 1
                    Return True
                Case Keys.PageUp
                    CurrentPage -= 1
                    Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
