Option Strict On
Option Explicit On
Imports System.Data.OleDb
Imports CNCPS_Class_Library
Public Class frmGrpCompReport
    Public Sub New()
        InitializeComponent()
        ' Fills the checklist as soon as the form is built, so the form can be shown without any
        ' further call.
        SetUp()
    End Sub

    Public Sub SetUp()

        Dim numChecked As Integer = 0


        chkGroups.Items.Clear()
        Dim Checked As Boolean

        For i As Integer = 0 To CNCPS_Main.Farm.LocationNames.Count - 1
            Dim tmpStr As String 'used in forming checkbox label
            Dim tmpBoo As Boolean
            Dim grpName As String
            Dim tmpLocation As clsLocation

            ' Groups at curLocation start checked and groups at other locations start unchecked.
            Dim loc As String = CNCPS_Main.Farm.Locationnames(i)
            tmpLocation = CNCPS_Main.Farm.Locations(loc)
            If loc = curLocation Then
                If numChecked <= 6 Then
                    Checked = True
                Else
                    Checked = False
                End If
            Else
                Checked = False
            End If

            Dim tmpRecipe As clsRecipe

            If tmpLocation.Cattle.Count > 0 Then
                Dim htCattle As Hashtable
                For j As Integer = 0 To tmpLocation.CattleNames.Count - 1
                    grpName = tmpLocation.Cattlenames(j)
                    ' btnViewReport_Click parses this exact "Location: ..., Group: ..." label back
                    ' into its parts, so both places must change together.
                    tmpStr = "Location: " + loc + ", Group: " + grpName

                    ' A group is listed only if a clsRecipe can be built from its RecipeName. Any
                    ' exception during lookup or construction leaves the group out.
                    Try
                        tmpRecipe = New clsRecipe(CNCPS_Main.Farm.Recipes(CNCPS_Main.Farm.Locations(loc).Cattle(grpName).RecipeName), "")
                    Catch ex As Exception
                        tmpRecipe = Nothing
                    End Try

                    If tmpRecipe IsNot Nothing Then
                        Dim isChecked As Boolean = Checked AndAlso numChecked < 6
                        chkGroups.Items.Add(tmpStr, isChecked)
                        If isChecked Then numChecked += 1
                    End If
                Next

            End If
        Next


        ' Select All is disabled when there are more than six groups, because the report shows at
        ' most six.
        If chkGroups.Items.Count > 6 Then
            btnSelectAll.Enabled = False
        Else
            btnSelectAll.Enabled = True
        End If

        ' With no eligible groups, only Cancel stays enabled.
        If chkGroups.Items.Count = 0 Then
            Dim msg As String
            msg = "You have no Cattle Groups with Recipes on this farm."
            MsgBox(msg, MsgBoxStyle.Information, "Cannot Create Report")
            btnSelectAll.Enabled = False
            btnClearAll.Enabled = False
            btnViewReport.Enabled = False
        Else
            btnClearAll.Enabled = True
            btnViewReport.Enabled = True
        End If

        btnCancel.Enabled = True


    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To chkGroups.Items.Count - 1
            chkGroups.SetItemCheckState(i, CheckState.Checked)
        Next

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        For i As Integer = 0 To chkGroups.Items.Count - 1
            chkGroups.SetItemCheckState(i, CheckState.Unchecked)
        Next
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnViewReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewReport.Click

        Dim grp, loc, txt As String

        Dim Locs, Grps As New ArrayList()
        Dim k As Integer
        For i As Integer = 0 To chkGroups.Items.Count - 1
            If chkGroups.GetItemChecked(i) Then
                txt = CStr(chkGroups.Items(i))
                k = InStr(txt, "Group: ")
                ' Splits the label at "Group: ". For example, in "Location: Barn, Group: Cows" k
                ' is 17, so grp is the last 27 - 23 = 4 characters, "Cows". loc is Mid from
                ' position 11 for 17 - 2 - 11 = 4 characters, "Barn".
                grp = Strings.Right(txt, Len(txt) - (k + 7) + 1)
                loc = Mid(txt, 11, k - 2 - 11)
                Grps.Add(grp)
                Locs.Add(loc)
            End If
        Next

        ' Locs and Grps are built in the same order, so index i of each describes the same checked
        ' item.
        Call CreateReport("Group/Ration Comparison Report", Locs, Grps, "", "")
        Me.Close()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the new state is applied, so GetItemChecked counts the boxes that are
    ''' already checked. Unchecking always passes. Checking a box while six are already checked is
    ''' reverted, which caps the selection at six.
    ''' </summary>
    Private Sub chkGroups_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkGroups.ItemCheck
        If e.CurrentValue <> CheckState.Unchecked Then Exit Sub
        Dim n As Integer = 0
        For i As Integer = 0 To chkGroups.Items.Count - 1
            If chkGroups.GetItemChecked(i) = True Then n += 1
        Next

        If n > 5 Then
            Dim msg As String = "This report cannot display more than 6 groups at a time."
            MsgBox(msg, MsgBoxStyle.Information, "Too Many Groups Selected")
            e.NewValue = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub
End Class
