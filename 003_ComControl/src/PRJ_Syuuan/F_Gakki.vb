Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal

Namespace PRJ_Syuuan

    ''' <summary>
    ''' 学期設定 (term settings) of the current class: the term system and the first and last day of
    ''' each term (M_TC_PERIOD). OK saves them and reads them into C_TCN again; CancelClick tells
    ''' the caller the dialog was left without saving.
    ''' </summary>
    Public Class F_Gakki
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>The screens also pass 2 (出席簿's button) and 3 (出席簿 with no periods yet).</summary>
        Public Enum Enum起動モード
            学期設定 = 1
        End Enum

        Public Property 起動モード As Enum起動モード
        Public Property C_CL As ComClass.CL
        Public Property C_TCN As ComTeacher.TCN

        ''' <summary>
        ''' True for any DialogResult other than OK, including None, so any way of leaving the
        ''' dialog except a saved OK counts as cancelled.
        ''' </summary>
        Public ReadOnly Property CancelClick As Boolean
            Get
                Return DialogResult <> DialogResult.OK
            End Get
        End Property

        ' Gakisei 1 has three terms, 2 has two (the rule of TCN).
        Friend WithEvents cmbGakisei As New ComboBox()
        ''' <summary>
        ''' Index i of these three arrays is term i+1. The third row is only meaningful in the
        ''' three-term system.
        ''' </summary>
        Friend ReadOnly lblGaki As Label() = {New Label(), New Label(), New Label()}
        Friend ReadOnly dtpFrom As DateTimePicker() = {New DateTimePicker(), New DateTimePicker(), New DateTimePicker()}
        Friend ReadOnly dtpTo As DateTimePicker() = {New DateTimePicker(), New DateTimePicker(), New DateTimePicker()}

        Public Sub New()
            TitleString = "　学期設定"
            ClientSize = New Size(451, 250)
            pnlBottom.Top = 183
            cmbGakisei.DropDownStyle = ComboBoxStyle.DropDownList
            cmbGakisei.Items.AddRange(New Object() {"三学期制", "二期制"})
            cmbGakisei.SetBounds(110, 46, 120, 24)
            Controls.Add(New Label() With {.Text = "学期制", .AutoSize = True, .Location = New Point(30, 50)})
            Controls.Add(cmbGakisei)
            For i As Integer = 0 To 2
                ' Rows are 30 pixels apart, so row 0 sits at y 84 and row 2 at y 144.
                lblGaki(i).SetBounds(30, 88 + i * 30, 70, 20)
                dtpFrom(i).SetBounds(110, 84 + i * 30, 140, 24)
                dtpTo(i).SetBounds(280, 84 + i * 30, 140, 24)
                For Each dtp In {dtpFrom(i), dtpTo(i)}
                    dtp.Format = DateTimePickerFormat.Custom
                    dtp.CustomFormat = "yyyy/MM/dd"
                Next
                Controls.AddRange(New Control() {lblGaki(i), dtpFrom(i), dtpTo(i),
                                                 New Label() With {.Text = "～", .AutoSize = True, .Location = New Point(256, 88 + i * 30)}})
            Next
        End Sub

        ''' <summary>Shows the class's periods, or a three-term year of G_Nendo when none are set.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim prd As ComTeacher.TC_PERIOD = C_TCN.L_TC_PERIOD.FindData()
            ' The default from/to pairs, one pair per term, are in the same order as cur. The
            ' third term's dates fall in G_Nendo + 1.
            Dim def As String() = {G_Nendo & "0406", G_Nendo & "0720", G_Nendo & "0901", G_Nendo & "1225", (G_Nendo + 1) & "0108", (G_Nendo + 1) & "0325"}
            Dim cur As String() = {prd.Period1F, prd.Period1T, prd.Period2F, prd.Period2T, prd.Period3F, prd.Period3T}
            For i As Integer = 0 To 2
                ' Each empty stored date falls back to its own default. A non-empty value that is
                ' not yyyyMMdd makes ToDate throw.
                dtpFrom(i).Value = ToDate(If(cur(i * 2) = "", def(i * 2), cur(i * 2)))
                dtpTo(i).Value = ToDate(If(cur(i * 2 + 1) = "", def(i * 2 + 1), cur(i * 2 + 1)))
            Next
            ' Gakisei 2 selects 二期制 (index 1). Any other value, including an unset one, shows
            ' three terms. Setting the index fires cmbGakisei_SelectedIndexChanged, which labels
            ' the rows and enables or disables the third row.
            cmbGakisei.SelectedIndex = If(prd.Gakisei = 2, 1, 0)
        End Sub

        Private Sub cmbGakisei_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGakisei.SelectedIndexChanged
            ' In the two-term system the third label is blank.
            Dim names As String() = If(cmbGakisei.SelectedIndex = 0, {"1学期", "2学期", "3学期"}, {"前期", "後期", ""})
            For i As Integer = 0 To 2
                lblGaki(i).Text = names(i)
            Next
            ' The third-term pickers keep their values while disabled, but OnOkButton stores empty
            ' strings for them.
            dtpFrom(2).Enabled = (cmbGakisei.SelectedIndex = 0)
            dtpTo(2).Enabled = (cmbGakisei.SelectedIndex = 0)
        End Sub

        ''' <summary>Saves the periods of G_ClassId and reloads C_TCN.</summary>
        Protected Overrides Function OnOkButton() As Boolean
            ' Index 0 maps to Gakisei 1 (三学期制) and index 1 to Gakisei 2 (二期制).
            Dim gakisei As Integer = cmbGakisei.SelectedIndex + 1
            ' The order of v must match @p0 to @p7: ClassId, Gakisei, then the from/to strings of
            ' terms 1 to 3.
            Dim v As New List(Of Object) From {G_ClassId, gakisei}
            For i As Integer = 0 To 2
                ' Terms 1 and 2 are always saved. Term 3 is saved only when gakisei is 1; in the
                ' two-term system Period3F and Period3T are written as "".
                Dim use As Boolean = (i < 2 OrElse gakisei = 1)
                v.Add(If(use, dtpFrom(i).Value.ToString("yyyyMMdd"), ""))
                v.Add(If(use, dtpTo(i).Value.ToString("yyyyMMdd"), ""))
            Next
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()
                ' Delete then insert inside one transaction, so the class's row is replaced as a
                ' whole. If either statement throws, Commit and Reload are skipped and Finally
                ' still disconnects.
                G_DB.Execute("DELETE FROM M_TC_PERIOD WHERE ClassId = @p0", False, G_ClassId)
                G_DB.Execute("INSERT INTO M_TC_PERIOD (ClassId, Gakisei, Period1F, Period1T, Period2F, Period2T, Period3F, Period3T) " &
                             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", False, v.ToArray())
                G_DB.Commit()
                ' Reloads after the commit so that C_TCN.L_TC_PERIOD holds the periods just saved.
                C_TCN.Reload(G_DB, G_ClassId)
            Finally
                G_DB.DisConnect(True)
            End Try
            Return True
        End Function

        Private Shared Function ToDate(ByVal prmYMD As String) As Date
            ' Nothing as the provider means the current culture is used. The pattern is digits
            ' only.
            Return Date.ParseExact(prmYMD, "yyyyMMdd", Nothing)
        End Function

    End Class

End Namespace
