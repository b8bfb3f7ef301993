Imports Xunit
Imports System.IO
Imports WireListTranslator

Public Class JobsCompareSortTests
    Sub L(s As String)
        File.AppendAllText("/tmp/jb/log.txt", s & vbLf)
    End Sub
    Sub Modal(f As Form, Act As Action, Open As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If Not f.Visible Then Exit Sub
                               t.Stop()
                               Try
                                   Act()
                               Catch ex As Exception
                                   L("ACT THROWS " & ex.ToString)
                               End Try
                               If f.Visible Then f.DialogResult = DialogResult.Cancel
                           End Sub
        t.Start() : Open() : t.Dispose()
    End Sub
    Private Sub Answer(Open As Action, Optional Act As Action(Of Form) = Nothing)
        Dim t As New Timer With {.Interval = 50}
        Dim err As Exception = Nothing
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible Then
                                       t.Stop()
                                       L("answer " & f.GetType().Name & " " & f.Text)
                                       Try
                                           If Act IsNot Nothing Then Act(f)
                                       Catch ex As Exception
                                           err = ex
                                       End Try
                                       If f.Visible Then f.DialogResult = DialogResult.OK
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start() : Open() : t.Dispose()
        If err IsNot Nothing Then Throw err
    End Sub
    Sub Clk(c As Control)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        If TypeOf c Is RadioButton Then DirectCast(c, RadioButton).PerformClick() Else DirectCast(c, Button).PerformClick()
    End Sub
    <Fact>
    Public Sub Explore_CtrlKeys()
        ProgramHarness.LoadSample()
        Dim M = Cases._Main
        Cases._Compare.DoDoClear()
        Dim kd = GetType(Main).GetMethod("Main_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim ku = GetType(Main).GetMethod("Main_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        kd.Invoke(M, {M, New KeyEventArgs(Keys.ControlKey Or Keys.Control)})
        Answer(Sub() ku.Invoke(M, {M, New KeyEventArgs(Keys.D1 Or Keys.Control)}))
        Vars.DBA.Nets(0).Net = "GND2"
        Answer(Sub() ku.Invoke(M, {M, New KeyEventArgs(Keys.D2 Or Keys.Control)}))
        L("ctrl: " & Cases._Compare.Net1.Items.Count & " " & Cases._Compare.Net2.Items(0).ToString & " " & Cases._Compare.DoCompare.Enabled)
        Vars.InVal = "R"
        GetType(Compare).GetMethod("UpdateLists", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Cases._Compare, {"X", 2})
        L("types1 " & String.Join(",", Cases._Compare.CompType1.Items.Cast(Of String)) & " types2 " & String.Join(",", Cases._Compare.CompType2.Items.Cast(Of String)) & " comment " & Cases._Compare.Comment.Text)
        L("net2 " & String.Join(",", Cases._Compare.Net2.Items.Cast(Of String)))
    End Sub
    <Fact>
    Public Sub Explore_SortRestoreAfterRemove()
        ProgramHarness.LoadSample()
        Dim s = Cases._Sort, D = Vars.DBA
        Cases._Main.DoToolSort.PerformClick()
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {EventArgs.Empty})
        L("org " & UBound(D.OrgParts))
        s.Close()
        ReDim Preserve D.Parts(3)
        ReDim D.Parts(3) : D.OrgParts.CopyTo(D.Parts, 0)
        Cases._Main.DoToolSort.PerformClick()
        Clk(s.Val1) : Clk(s.SortBton)
        L("sorted " & String.Join(",", ProgramHarness.PartsText()))
        Try
            Clk(s.RestoreBton)
        Catch ex As Exception
            L("RESTORE THROWS " & ex.GetBaseException().Message)
        End Try
        L("restored " & String.Join(",", ProgramHarness.PartsText()))
        s.Close() : s.Owner = Nothing
    End Sub
    <Fact>
    Public Sub Explore_ICComp()
        ProgramHarness.LoadSample()
        Dim M = Cases._Main, D = Vars.DBA, F = Cases._IC
        D.Parts(2).Component = "R/2" : D.Nets(1).Component = "R/2" : D.Nets(4).Component = "R/2"
        Answer(Sub() M.DoIllegalCharacters.PerformClick(), Sub(w)
                     F.ComponentNamesCB.Checked = True : F.ComponentNamesTB.Text = "/" : F.ReplaceWithCN.Text = ""
                     F.ReplaceBton.PerformClick()
                     L("replace: " & F.LstIC.Text)
                     F.OKBton.PerformClick()
                 End Sub)
        L("nets " & String.Join(",", ProgramHarness.NetsText()) & " parts " & String.Join(",", ProgramHarness.PartsText()))
        M.DoClearAllIC.PerformClick()
    End Sub
End Class
