Imports System.IO
Imports System.Text
Imports ComShare.CS

Namespace ComShare

    ''' <summary>
    ''' Conversions and helpers shared by the screens and the print engine.
    ''' </summary>
    Public Module clsUtil

        ''' <summary>Folder beside the program that holds the Excel templates.</summary>
        Private Const TEMPLATE_FOLDER As String = "Template"

        ''' <summary>
        ''' Whether a subject is taught in a grade: 生活 in grades 1-2, 社会, 理科, 外国語活動 and
        ''' 総合的な学習の時間 from grade 3 (外国語活動 only in 3-4), 家庭 and 外国語 in 5-6, the others
        ''' in every grade.
        ''' </summary>
        Public Function CheckUseSubject(ByVal prmNen As Integer, ByVal prmSubjectCd As String) As Boolean
            Select Case CInt(prmSubjectCd)
                Case clsCst.教科コード.生活
                    Return prmNen <= 2
                Case clsCst.教科コード.社会, clsCst.教科コード.理科, clsCst.教科コード.総合的な学習の時間
                    Return prmNen >= 3
                Case clsCst.教科コード.外国語活動
                    Return prmNen = 3 OrElse prmNen = 4
                Case clsCst.教科コード.家庭, clsCst.教科コード.外国語
                    Return prmNen >= 5
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Asks where to save an Excel file, starting from prmFileName, and copies the template
        ''' prmTemplate there (a bare name is looked up in the Template folder beside the
        ''' program). Returns the chosen path, or "" when the dialog is cancelled.
        ''' </summary>
        Public Function ExcelSaveFileDialog(ByVal prmOwner As IWin32Window, ByVal prmTemplate As String, ByVal prmFileName As String) As String
            Using dlg As New SaveFileDialog
                dlg.Filter = "Excelファイル (*.xlsx)|*.xlsx"
                dlg.FileName = prmFileName
                dlg.OverwritePrompt = True
                If dlg.ShowDialog(prmOwner) <> DialogResult.OK Then Return String.Empty
                Dim src As String = prmTemplate
                If Not Path.IsPathRooted(src) Then src = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, TEMPLATE_FOLDER, src)
                File.Copy(src, dlg.FileName, True)
                Return dlg.FileName
            End Using
        End Function

        ''' <summary>The A1 address of a 1-based row and column, e.g. (2, 28) gives "AB2".</summary>
        Public Function ExlR1C1ToA1(ByVal prmRow As Integer, ByVal prmCol As Integer) As String
            Dim col As String = String.Empty
            Dim n As Integer = prmCol
            Do While n > 0
                col = Chr(Asc("A"c) + (n - 1) Mod 26) & col
                n = (n - 1) \ 26
            Loop
            Return col & prmRow.ToString()
        End Function

        ''' <summary>The A1 address of a range, e.g. (1, 1, 3, 2) gives "A1:B3".</summary>
        Public Function ExlR1C1ToA1(ByVal prmRow1 As Integer, ByVal prmCol1 As Integer, ByVal prmRow2 As Integer, ByVal prmCol2 As Integer) As String
            Return ExlR1C1ToA1(prmRow1, prmCol1) & ":" & ExlR1C1ToA1(prmRow2, prmCol2)
        End Function

        ''' <summary>
        ''' The month value that the attendance data is keyed by: months count from April, so
        ''' April is 1, December 9 and March 12.
        ''' </summary>
        Public Function GetMonthVal(ByVal prmMonth As Integer) As Integer
            Return If(prmMonth >= 4, prmMonth - 3, prmMonth + 9)
        End Function

        ''' <summary>The calendar month of a month value (the reverse of GetMonthVal).</summary>
        Friend Function GetMonth(ByVal prmMonthVal As Integer) As Integer
            Return If(prmMonthVal <= 9, prmMonthVal + 3, prmMonthVal - 9)
        End Function

        ''' <summary>A number for a cell or a text column: empty or Nothing gives 0.</summary>
        Public Function gfncEmptyCnvInt(ByVal prmValue As Object) As Integer
            If prmValue Is Nothing OrElse IsDBNull(prmValue) OrElse prmValue.ToString() = String.Empty Then Return 0
            Return CInt(prmValue)
        End Function

        ''' <summary>Cell text as a number; empty text gives 0.</summary>
        Public Function gfncNullDefInt(ByVal prmText As String) As Integer
            Return gfncNullZeroInt(prmText)
        End Function

        ''' <summary>Cell text as a number; Nothing or empty text gives 0.</summary>
        Public Function gfncNullZeroInt(ByVal prmText As String) As Integer
            If String.IsNullOrEmpty(prmText) Then Return 0
            Return CInt(prmText)
        End Function

        ''' <summary>A count to add up: empty, or below zero (not entered), gives 0.</summary>
        Public Function gfncZeroCnvInt(ByVal prmValue As Object) As Integer
            Dim n As Integer = gfncEmptyCnvInt(prmValue)
            Return If(n < 0, 0, n)
        End Function

        ''' <summary>A count for a cell: 0 is shown blank.</summary>
        Public Function gfncZeroEmptyCnvInt(ByVal prmValue As Integer) As Object
            If prmValue = 0 Then Return String.Empty
            Return prmValue
        End Function

        ''' <summary>A derived count for a cell: 0 and below are shown blank.</summary>
        Public Function gfncZeroMinusEmptyCnvInt(ByVal prmValue As Integer) As Object
            If prmValue <= 0 Then Return String.Empty
            Return prmValue
        End Function

        ''' <summary>The length of a text in Shift_JIS bytes (full-width characters count 2).</summary>
        Public Function LenB(ByVal prmText As String) As Integer
            If prmText Is Nothing Then Return 0
            Return Encoding.GetEncoding(932).GetByteCount(prmText)
        End Function

        ''' <summary>
        ''' A heading on two lines: a line break in the middle, the longer half first
        ''' ("要出席日数" gives "要出席" and "日数"). One character is left as it is.
        ''' </summary>
        Public Function SetCrLfString(ByVal prmText As String) As String
            If prmText Is Nothing OrElse prmText.Length < 2 Then Return prmText
            Dim half As Integer = (prmText.Length + 1) \ 2
            Return prmText.Substring(0, half) & vbCrLf & prmText.Substring(half)
        End Function

        ''' <summary>
        ''' Fills a combo box from a table with columns Value and Text, so that SelectedValue
        ''' gives and takes the Value column.
        ''' </summary>
        Friend Sub SetComboItems(ByVal prmCombo As ComboBox, ByVal prmTable As DataTable)
            prmCombo.DataSource = Nothing
            prmCombo.DisplayMember = "Text"
            prmCombo.ValueMember = "Value"
            prmCombo.DataSource = prmTable
        End Sub

        ''' <summary>An empty table for SetComboItems, with Value of the given type.</summary>
        Friend Function NewComboTable(ByVal prmValueType As Type) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Value", prmValueType)
            dt.Columns.Add("Text", GetType(String))
            Return dt
        End Function

    End Module

End Namespace
