''' <summary>
''' Holds the component, type and net tables for both netlists and runs the compare. Every array
''' here keeps one spare trailing slot, and loops stop at GetUpperBound(0) - 1.
''' </summary>
Public Class Compare
   'This form coordinates all compare functions

   '
   'This form should have the following variables
   ' Net List 1
   '	nets
   '	nodes
   '	empty nets
   '	1 node nets
   '	component types and associated quantities and counts
   'Net List 2
   '	nets
   '	nodes
   '	empty nets
   '	1 node nets
   '	component types and associated quantities and counts

   '
   '
   ' The sequence of logic is as follows
   ' First do Component level compare
   '   1. Component Count Compare
   '   2. Component Pin count results
   '   2. Component Type Count Compare
   ' Display result and let user continue

   ' Second do Net Compare
   '   1. Compare by Net Name
   '   2. Compare by Component Reference designator
   '   3. Compare by Component Type (usually with a 1 added to net list 1 qtys and a two added to net list 2 qtys)
   '   4. Compare by pins (? for option)
   'EQ = Equivilant, EX = Exact

   Private CErrCnt As Integer = 0
   ''' <summary>
   ''' Error totals for the current run, counting messages that the report cap left out.
   ''' </summary>
   Private NErrCnt As Integer = 0

   ''' <summary>
   ''' Trailing characters trimmed from report sections before a fixed line break is appended.
   ''' </summary>
   Private oTrim() As Char = New Char() {vbCr, vbLf}

   Private EnterVal As String = ""
   Private LeaveVal As String = ""

   ''' <summary>
   ''' One component type: cnt is the number of distinct components of that type, nodes the number
   ''' of rows.
   ''' </summary>
   Public Structure ctl
      Dim typ As String
      Dim cnt As Integer
      Dim nodes As Integer
   End Structure
   ''' <summary>
   ''' One component and the number of rows it appears in.
   ''' </summary>
   Public Structure cl
      Dim comp As String
      Dim nodes As Integer
   End Structure
   ''' <summary>
   ''' One node of a net. Cname and Cpin hold "EX" or "EQ" once matched and stay empty while
   ''' unmatched.
   ''' </summary>
   Public Structure cmp
      Dim name As String
      Dim pin As String
      Dim Cname As String
      Dim Cpin As String
   End Structure
   ''' <summary>
   ''' One net. Cnet becomes "EX" once matched; tag is set only for list 2 as built by ChkXNets.
   ''' </summary>
   Public Structure nl
      Dim net As String
      Dim Comp() As cmp
      Dim Cnet As String
      Dim tag As String
   End Structure
   Public CTL1() As ctl
   Public CTL2() As ctl
   Public CL1() As cl
   Public CL2() As cl
   Public CkNetName As Boolean = True
   Public CkCompName As Boolean = True
   Public CkPin As Boolean = True
   Public Report10 As Boolean = True
   Public Report100 As Boolean = False
   Public ReportAll As Boolean = False
   Public ReportType As Boolean = True
   Public ReportComponents As Boolean = True
   Public ReportNets As Boolean = True
   Public CNL1() As nl
   Public CNL2() As nl


   Private Sub CompType1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompType1.MouseDoubleClick
      ' UpdateLists reads the old type from Vars.InVal, so it must be set before the call. With no item
      ' selected, or a blank filler row (""), nothing is done.
      If CompType1.SelectedItem Is Nothing OrElse CompType1.SelectedItem.ToString = "" Then Exit Sub
      Vars.InVal = CompType1.SelectedItem.ToString

      Dim sPrmt As String = "Enter New Component Type"
      Dim sV As String = InputBox(sPrmt, "Component Type Editor", Vars.InVal)
      'check for cancel
      'if user hits enter, result will be ""
      'if user hits cancel result will be equal to original information
      If sV = "" Then
         ' we are leaving what ever was selected
      ElseIf sV = Vars.InVal Then
         'changing from X to X seems silly
         Exit Sub
      Else
         ' InputBox returns "" on Cancel, so Cancel and an empty entry both leave the type
         ' unchanged, as does an unchanged value.
         UpdateLists(sV, 1)
      End If


   End Sub

   ''' <summary>
   ''' Renames type Vars.InVal to R in list n (1 or 2), in both the type list and every net row,
   ''' then rebuilds the net and type columns.
   ''' </summary>
   Private Sub UpdateLists(ByVal R As String, ByVal n As Integer)
      ' ok lets make sure we clean up all the values so we can redo
      ' the compare.
      Dim ctyp As String = ""
      Dim ctyp1 As String = ""
      Dim tmp As String = ""
      Dim net As String = ""
      If n = 1 Then
         'Update Net List 1
         'find it in component type list
         For I As Integer = 0 To Vars.DBA.CTyp1.GetUpperBound(0) - 1
            ' Only the first matching type entry is renamed.
            If Vars.DBA.CTyp1(I) = Vars.InVal Then
               Vars.DBA.CTyp1(I) = R
               Exit For
            End If
         Next I
      Else
         'Update Net List 2
         'find it in component type list
         For II As Integer = 0 To Vars.DBA.CTyp2.GetUpperBound(0) - 1
            If Vars.DBA.CTyp2(II) = Vars.InVal Then
               Vars.DBA.CTyp2(II) = R
               Exit For
            End If
         Next II
      End If

      ' Now find this type in the nets and change it out
      If n = 1 Then
         For I As Integer = 0 To Vars.DBA.CNets1.GetUpperBound(0) - 1
            If Vars.DBA.GetComponentType(Vars.DBA.CNets1(I).Component) = Vars.InVal Then
               ' The new component name is R followed by GetComponentNumber of the old name.
               net = R & Vars.DBA.GetComponentNumber(Vars.DBA.CNets1(I).Component)
               Vars.DBA.CNets1(I).Component = net
            End If
         Next I
      Else
         For I As Integer = 0 To Vars.DBA.CNets2.GetUpperBound(0) - 1
            If Vars.DBA.GetComponentType(Vars.DBA.CNets2(I).Component) = Vars.InVal Then
               net = R & Vars.DBA.GetComponentNumber(Vars.DBA.CNets2(I).Component)
               Vars.DBA.CNets2(I).Component = net
            End If
         Next I
      End If

      'sort the new nets by net name and update the net lists
      'save as Sorted Nets
      If n = 1 Then
         Vars.DBA.SortNets("Net,Comp,Pin", Vars.DBA.CNets1)
         ' SortNets leaves its result in SortedNets; copying it back keeps CNets1 in Net,Comp,Pin
         ' order. CopyTo throws if CNets1 is shorter than SortedNets.
         Vars.DBA.SortedNets.CopyTo(Vars.DBA.CNets1, 0)
         Net1.Items.Clear()
         For I As Integer = 0 To Vars.DBA.CNets1.GetUpperBound(0) - 1
            Net1.Items.Add(Vars.DBA.CNets1(I).Net & "  " & Vars.DBA.CNets1(I).Component & "." & Vars.DBA.CNets1(I).Pin)
         Next I
      Else
         Vars.DBA.SortNets("Net,Comp,Pin", Vars.DBA.CNets2)
         Vars.DBA.SortedNets.CopyTo(Vars.DBA.CNets2, 0)
         Net2.Items.Clear()
         For I As Integer = 0 To Vars.DBA.CNets2.GetUpperBound(0) - 1
            Net2.Items.Add(Vars.DBA.CNets2(I).Net & "  " & Vars.DBA.CNets2(I).Component & "." & Vars.DBA.CNets2(I).Pin)
         Next I
      End If


      '   ' throw away comp type and recreate
      Vars.DBA.CTyp = New String(0) {}
      'recreate component type list, note 1 dimension is NOT in use
      '
      ' first do listing 1
      For I As Integer = 0 To Vars.DBA.CTyp1.GetUpperBound(0) - 1
         ' The "1" or "2" suffix records which list a type came from and keeps one entry per type
         ' per list. After sorting, a type present in both lists sits as two neighbours. For
         ' example, "C1", "R1", "R2" holds R from both lists and C from list 1 only.
         ctyp = Vars.DBA.CTyp1(I) & "1"
         For II As Integer = 0 To Vars.DBA.CTyp.GetUpperBound(0) - 1
            tmp = Vars.DBA.CTyp(II)
            ' Skips a type already added for this list.
            If ctyp = tmp Then GoTo NX1
         Next II
         ' A new type goes into the spare slot, and the array then grows by one to keep a spare.
         Vars.DBA.CTyp(Vars.DBA.CTyp.GetUpperBound(0)) = ctyp
         'resize the comp type array
         ReDim Preserve Vars.DBA.CTyp(Vars.DBA.CTyp.GetUpperBound(0) + 1)
NX1:
      Next I

      For II As Integer = 0 To Vars.DBA.CTyp2.GetUpperBound(0) - 1
         ctyp = Vars.DBA.CTyp2(II) & "2"
         For III As Integer = 0 To Vars.DBA.CTyp.GetUpperBound(0) - 1
            tmp = Vars.DBA.CTyp(III)
            If ctyp = tmp Then GoTo NX2
         Next III
         Vars.DBA.CTyp(Vars.DBA.CTyp.GetUpperBound(0)) = ctyp
         'resize the comp type array
         ReDim Preserve Vars.DBA.CTyp(Vars.DBA.CTyp.GetUpperBound(0) + 1)
NX2:
      Next II
      ' The spare trailing slot is Nothing and would sort to the front, pushing a blank into the
      ' list, so it is dropped before sorting. 583 puts it back so CTyp(I + 1) below stays in
      ' range for the last real entry.
      ReDim Preserve Vars.DBA.CTyp(Vars.DBA.CTyp.GetUpperBound(0) - 1)
      If Vars.DBA.CTyp.GetUpperBound(0) > 0 Then Array.Sort(Vars.DBA.CTyp)
      ReDim Preserve Vars.DBA.CTyp(Vars.DBA.CTyp.GetUpperBound(0) + 1)
      CompType1.Items.Clear()
      CompType2.Items.Clear()
      For I As Integer = 0 To Vars.DBA.CTyp.GetUpperBound(0) - 1
         ctyp = Vars.DBA.GetComponentType(Vars.DBA.CTyp(I))
         ctyp1 = Vars.DBA.GetComponentType(Vars.DBA.CTyp(I + 1))
         ' Neighbours whose GetComponentType agree go on one row in both columns. Otherwise the
         ' suffix decides which column gets the type, and the other column gets a blank so the
         ' rows stay aligned.
         If ctyp = ctyp1 Then
            ' we have a match in both lists
            CompType1.Items.Add(ctyp)
            CompType2.Items.Add(ctyp)
            ' VB honours a change to the For variable inside the loop, so this skips the partner
            ' entry already placed.
            I += 1
         Else
            If Vars.WTF.RightStr(Vars.DBA.CTyp(I), 1) = "1" Then
               CompType1.Items.Add(ctyp)
               CompType2.Items.Add("")
            Else
               CompType1.Items.Add("")
               CompType2.Items.Add(ctyp)
            End If
         End If
      Next I
      ' UpdateComment re-sorts the edited type lists and refreshes the mismatch message.
      UpdateComment()
   End Sub
   Private Sub CompType2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompType2.MouseDoubleClick
      If CompType2.SelectedItem Is Nothing OrElse CompType2.SelectedItem.ToString = "" Then Exit Sub
      Vars.InVal = CompType2.SelectedItem.ToString

      Dim sPrmt As String = "Enter New Component Type"
      Dim sV As String = InputBox(sPrmt, "Component Type Editor", Vars.InVal)
      'check for cancel
      'if user hits enter, result will be ""
      'if user hits cancel result will be equal to original information
      If sV = "" Then
         ' we are leaving what ever was selected
      ElseIf sV = Vars.InVal Then
         'changing from X to X seems silly
         Exit Sub
      Else
         UpdateLists(sV, 2)
      End If
   End Sub
   Private Sub CompType2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompType2.SelectedIndexChanged

   End Sub
   Private Sub DoExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoExit.Click
      Me.Close()
   End Sub
   ''' <summary>
   ''' Refreshed on every activation because the type and net arrays can be changed by other code
   ''' while this form is hidden.
   ''' </summary>
   Private Sub Compare_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
      UpdateComment()
      UpdateEnables()
   End Sub
   Private Sub Compare_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      ' Restoring the normal state first makes Top, Left, Height and Width the restored-window
      ' bounds rather than the maximized or minimized ones.
      If Not Me.WindowState = FormWindowState.Normal Then
         Me.WindowState = FormWindowState.Normal
      End If
      CompareTop = Me.Top
      CompareLeft = Me.Left
      CompareHeight = Me.Height
      CompareWidth = Me.Width
      ' Closing is cancelled and the form hidden, so the same instance and its loaded lists are
      ' kept. DoExit also ends up here.
      e.Cancel = True
      Me.Hide()
      UpdateCompare = False
   End Sub
   Private Sub Compare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      If XACT Then Me.Icon = Splash.Icon
      'we need to initialize the  ctl, cl, ctd, cd, data set as wel as the nl data set
      ReDim CTL1(0), CTL2(0), CL1(0), CL2(0)

      UpdateComment()
      UpdateEnables()
      Me.Width = CompareWidth
      Me.Height = CompareHeight
      ' A zero Top or Left keeps the CenterScreen placement set in the designer.
      If CompareTop = 0 Or CompareLeft = 0 Then Exit Sub
      Me.Top = CompareTop
      Me.Left = CompareLeft

   End Sub
   ''' <summary>
   ''' Sorts CTyp1 and CTyp2 in place, a change other code sees, then compares them entry by entry.
   ''' Any difference in length or content sets the mismatch message.
   ''' </summary>
   Public Sub UpdateComment()
      Dim I As Integer
      'sort component types for compare but ...
      ReDim Preserve Vars.DBA.CTyp1(Vars.DBA.CTyp1.GetUpperBound(0) - 1)
      ' Each spare slot is dropped before sorting so it cannot sort to the front, then put back at
      ' 668.
      ReDim Preserve Vars.DBA.CTyp2(Vars.DBA.CTyp2.GetUpperBound(0) - 1)
      If Vars.DBA.CTyp1.GetUpperBound(0) > 0 Then Array.Sort(Vars.DBA.CTyp1)
      If Vars.DBA.CTyp2.GetUpperBound(0) > 0 Then Array.Sort(Vars.DBA.CTyp2)
      ' put Values back in with 1 extra dimension
      ReDim Preserve Vars.DBA.CTyp1(Vars.DBA.CTyp1.GetUpperBound(0) + 1)
      ReDim Preserve Vars.DBA.CTyp2(Vars.DBA.CTyp2.GetUpperBound(0) + 1)
      Comment.Text = ""
      ' Both upper bounds include the spare slot, so this compares the type counts.
      If Vars.DBA.CTyp1.GetUpperBound(0) <> Vars.DBA.CTyp2.GetUpperBound(0) Then
         Comment.Text = "Component Type Mismatch Error."
      Else
         For I = 0 To Vars.DBA.CTyp1.GetUpperBound(0) - 1
            If Vars.DBA.CTyp1(I) <> Vars.DBA.CTyp2(I) Then
               'error
               Comment.Text = "Component Type Mismatch Error."
               Exit Sub
            End If
         Next I
      End If

   End Sub
   Private Sub Compare_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
      Dim mh, nw As Integer
      mh = MainMenu.Height
      ' The two net lists share the width left over after the type columns. For example, Width 552
      ' gives nw = (552 - 190) \ 2 = 181, so Net2 spans 203 to 384 and CompType1 starts at 390.
      nw = (Me.Width - 162 - 12 - 16) \ 2
      P1.Left = 0
      P1.Top = mh
      P1.Width = Me.Width - 16
      P1.Height = Me.Height - mh - Comment.Height - 20
      Net1.Left = 16
      Net1.Width = nw
      Net1.Height = P1.Height - 55
      Net2.Left = Net1.Left + nw + 6
      Net2.Width = nw
      Net2.Height = P1.Height - 55
      CompType1.Left = Me.Width - 162
      CompType1.Height = P1.Height - 55
      ' CompType2 sits 70 to the right of CompType1: its width of 64 plus a 6 gap.
      CompType2.Left = Me.Width - 92
      CompType2.Height = P1.Height - 55
      L2.Left = Net2.Left
      L3.Left = CompType1.Left
      L4.Left = CompType2.Left
      Comment.Top = P1.Height - Comment.Height - 15
   End Sub
   Private Sub DoAutoDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoAutoDetect.Click
      ' UpdateCompare is raised only for the duration of the detect call.
      UpdateCompare = True
      _Main.Select()
      _Main.DoDoDetectFileFormat()
      UpdateCompare = False
   End Sub
   Private Sub COpen_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles COpen.DropDownOpened
      UpdateCompare = True
   End Sub

   Private Sub DoCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCompare.Click

      ChkClists()

   End Sub

   Private Sub ChkClists()
      Dim CompResults As String = ""
      ' Then do component level compare, return both count and node mismatches
      ' then do component type and node mismatches this should be sorted in 
      ' component type order and in component order
      ' report results along with summary of component cnt, type cnt and node
      ' cnt on both net lists

      ' We need to modify the compare process to include
      '
      '   Component Name / Type
      '   Pins
      ' then
      '   net names

      'Component Level compare !
      Dim NetLst1 As String = ""
      Dim NetLst2 As String = ""
      Dim NetResults As String = ""
      Dim cnbnE As String = ""
      Dim nc1 As String = ""
      Dim nc2 As String = ""
      Dim Clst1 As String = ""
      Dim Clst2 As String = ""
      Dim Nodes1 As Integer = 0
      Dim Nodes2 As Integer = 0
      Dim SSN1() As String = New String(0) {}
      Dim SSN2() As String = New String(0) {}
      Dim EN1() As String = New String(0) {}
      Dim EN2() As String = New String(0) {}
      Dim Cerrors As String = ""
      Dim Nerrors As String = ""
      Dim cc1 As String = ""
      Dim cc2 As String = ""
      Dim cn1 As String = ""
      Dim cn2 As String = ""
      Dim n1 As String = ""
      Dim n2 As String = ""
      Dim p1 As String = ""
      Dim p2 As String = ""
      Dim results As String = ""
      Dim nl1 As String = ""
      Dim nl2 As String = ""
      Dim sott As String = "EX"
      Dim MM As String = "Netlist 1 is Equivalant to Netlist 2 based on the selected Options." & vbCrLf & vbCrLf


      ' Both counters count every error, including those not stored under the 10 or 100 cap. They
      ' are reset only here, so they must be cleared before each run.
      CErrCnt = 0
      NErrCnt = 0
      '   c = number of comps
      '   nc1 = netlist 1 component list
      '   nc2 = netlist 2 component list
      ChkComponents(Cerrors, nc1, nc2, Clst1, Clst2)
      ' ChkXNets calls GetTags, which reads CL1 and CL2 through GetNodeCount, so ChkComponents
      ' must run before it. SNT is True when list-2 nets are matched by tag instead of by net
      ' name.
      Dim SNT As Boolean
      If CkNetName Then
         ' Then check nets compare
         ChkNets(Nerrors, NetLst1, NetLst2, Nodes1, Nodes2, SSN1, SSN2, EN1, EN2)
         SNT = False
      Else
         ChkXNets(Nerrors, NetLst1, NetLst2, Nodes1, Nodes2, SSN1, SSN2, EN1, EN2, cnbnE)
         SNT = True
      End If
      'OK now we have a bunch of arrays to play with
      'First update the net count more or less and any mismatches
      'Then do compares by net name
      'Then Do net compare by component
      'Then net compare by comp type

      'compare by net name = true then using the sorted net array
      'read com1 and pin.  if component is empty, make sure pin is also
      'empty and both pin and comp match.  do the same for sorted net array 2
      If CkCompName Then
         CmpNetsByNetNameComp(cnbnE, sott, SNT)
      Else
         CmpNetsByNetNameType(cnbnE, sott, SNT)
      End If

      ' now also need to figure out the node count by comp type cnt
      If Not CL1.GetUpperBound(0) = CL2.GetUpperBound(0) Then cc1 = "  Mismatch"
      If Not CTL1.GetUpperBound(0) = CTL2.GetUpperBound(0) Then cc2 = "  Mismatch"
      If Not CNL1.GetUpperBound(0) = CNL2.GetUpperBound(0) Then n1 = "  Mismatch"
      If Not Nodes1 = Nodes2 Then p1 = "  Mismatch"
      If Not EN1.GetUpperBound(0) = EN2.GetUpperBound(0) Then n2 = "  Mismatch"
      If Not SSN1.GetUpperBound(0) = SSN2.GetUpperBound(0) Then p2 = "  Mismatch"

      Dim LM As LongMessage.MsgMain = _LM
      LM.Text = "Compare Results"


      'Then just print the compare rearsults
      results = "Compare Options:" & vbCrLf
      If CkNetName Then
         results &= "Net Names: Check for Exact Net Name matches." & vbCrLf
      Else
         results &= "Net Names: Check for Equivalent Net Name matches." & vbCrLf
      End If

      If CkCompName Then
         results &= "Comp Ref: = Check for Exact Component Name matches. (R3.1)" & vbCrLf
      Else
         results &= "Comp Type: = Check for Equivalent Component matches. (R?.1)" & vbCrLf
      End If
      If CkPin Then
         If CkCompName Then
            results &= "Pin Numbers: Check for Exact Pin number matches. (R3.1)" & vbCrLf
         Else
            results &= "Pin Numbers: Check for Exact Pin number matches. (R?.1)" & vbCrLf
         End If

      Else
         If CkCompName Then
            results &= "Pin Numbers: Check for Equivalent Pin Number matches. (R3.?)" & vbCrLf
         Else
            results &= "Pin Numbers: Check for Equivalent Pin Number matches. (R?.?)" & vbCrLf
         End If
      End If
      results &= vbCrLf & "Statistics:" & vbCrLf
      results &= "                   Net 1  Net 2" & vbCrLf
      ' Upper bounds equal entry counts because each array keeps one spare trailing slot. For
      ' example, three components give CL1 an upper bound of 3.
      results &= "Component Count: " & Vars.WTF.PadLeft(Format(CL1.GetUpperBound(0), ""), 7) & Vars.WTF.PadLeft(Format(CL2.GetUpperBound(0), ""), 7) & cc1 & vbCrLf
      results &= "Type Count:      " & Vars.WTF.PadLeft(Format(CTL1.GetUpperBound(0), ""), 7) & Vars.WTF.PadLeft(Format(CTL2.GetUpperBound(0), ""), 7) & cc2 & vbCrLf
      results &= "Net Count:       " & Vars.WTF.PadLeft(Format(CNL1.GetUpperBound(0), ""), 7) & Vars.WTF.PadLeft(Format(CNL2.GetUpperBound(0), ""), 7) & n1 & vbCrLf
      results &= "Node Count:      " & Vars.WTF.PadLeft(Format(Nodes1, ""), 7) & Vars.WTF.PadLeft(Format(Nodes2, ""), 7) & p1 & vbCrLf
      results &= "Empty Nets:      " & Vars.WTF.PadLeft(Format(EN1.GetUpperBound(0), ""), 7) & Vars.WTF.PadLeft(Format(EN2.GetUpperBound(0), ""), 7) & n2 & vbCrLf
      results &= "Single Node Nets:" & Vars.WTF.PadLeft(Format(SSN1.GetUpperBound(0), ""), 7) & Vars.WTF.PadLeft(Format(SSN2.GetUpperBound(0), ""), 7) & p2 & vbCrLf
      results &= vbCrLf
      'Then add error list
      Dim crnt As String = ""
      ' The equivalence line is written only when there are no component or net errors and at
      ' least one of the exact-pin or exact-component-name options is off.
      If Cerrors = "" And cnbnE = "" And (Not CkPin Or Not CkCompName) Then
         results &= MM
      End If
      If Not Cerrors = "" Then
         ' Trailing CR and LF are stripped so exactly one blank line follows. This happens only in
         ' capped modes, where an "Unreported Errors" line may come next.
         If Report10 Or Report100 Then Cerrors = Cerrors.TrimEnd(oTrim) & vbCrLf & vbCrLf
         ' For example, 14 errors under the first-10 option give "Unreported Errors = 4".
         If Report10 And CErrCnt > 10 Then crnt = "Unreported Errors = " & Format(CErrCnt - 10, "") & vbCrLf & vbCrLf
         If Report100 And CErrCnt > 100 Then crnt = "Unreported Errors = " & Format(CErrCnt - 100, "") & vbCrLf & vbCrLf
         results &= Cerrors & crnt
      End If

      ' Cleared so the component note is not repeated under the net errors.
      crnt = ""
      If Not cnbnE = "" Then
         If Report10 Or Report100 Then cnbnE = cnbnE.TrimEnd(oTrim) & vbCrLf & vbCrLf
         If Report10 And NErrCnt > 10 Then crnt = "Unreported Errors = " & Format(NErrCnt - 10, "") & vbCrLf & vbCrLf
         If Report100 And NErrCnt > 100 Then crnt = "Unreported Errors = " & Format(NErrCnt - 100, "") & vbCrLf & vbCrLf
         results &= cnbnE & crnt
      End If

      If ReportType Then
         nc1 = nc1.TrimEnd(oTrim) & vbCrLf
         nc2 = nc2.TrimEnd(oTrim) & vbCrLf
         results &= nc1 & vbCrLf & nc2 & vbCrLf
      End If

      If ReportComponents Then
         Clst1 = Clst1.TrimEnd(oTrim) & vbCrLf
         Clst2 = Clst2.TrimEnd(oTrim) & vbCrLf
         results &= Clst1 & vbCrLf & Clst2 & vbCrLf
      End If

      If ReportNets Then
         NetLst1 = NetLst1.TrimEnd(oTrim) & vbCrLf
         NetLst2 = NetLst2.TrimEnd(oTrim) & vbCrLf
         results &= NetLst1 & vbCrLf & NetLst2 & vbCrLf
      End If

      LM.AddMsgText("")
      LM.AddMsgText(results)
      LM.Show()


      'save results based on file names for the record
      Dim eF As String
      ' For example, compare files "board.net" and "rev2.net" give "board_rev2.compare".
      eF = IO.Path.GetFileNameWithoutExtension(ComparePath1) & "_" & IO.Path.GetFileNameWithoutExtension(ComparePath2)
      Dim sF, Fn As String
      sF = ""
      If DBF.ProjectPath = "" Then
         sF = Vars.BasePath & "Projects\"
      Else
         sF = DBF.ProjectPath & "\"
      End If
      Fn = sF & eF & ".compare"

      ' StreamWriter replaces an existing file with this name and throws if the folder does not
      ' exist.
      Dim objWriter As New System.IO.StreamWriter(Fn)
      objWriter.WriteLine(results)
      objWriter.Close()
      objWriter.Dispose()
      LM = Nothing
   End Sub
   ''' <summary>
   ''' Pairs nodes by exact component name first, then by component type. A net with no partner in
   ''' the other list is not reported in this mode.
   ''' </summary>
   Private Sub CmpNetsByNetNameType(ByRef cnbnE As String, ByRef NetResults As String, ByVal UseTag As Boolean)
      Dim Ccnt As Integer = Nothing
      Dim CCcnt As Integer = Nothing
      Dim cnbnW As String = ""
      Dim cnname As String = ""
      Dim c1ref As String = ""
      Dim c2ref As String = ""
      Dim c1pin As String = ""
      Dim c2pin As String = ""
      Dim compname As String = ""
      Dim c1name As String = ""
      Dim c2name As String = ""
      Dim n1name As String = ""
      Dim n2name As String = ""
      Dim n1Error As String = ""
      Dim n2Error As String = ""
      ' Loop 1
      For I As Integer = 0 To CNL1.GetUpperBound(0) - 1
         'loop 2
         cnname = CNL1(I).net
         For II As Integer = 0 To CNL2.GetUpperBound(0) - 1
            'okay we need to check net name and comp and pin
            'also need to check tags and if not = to net then
            'report net name in net list 2 has been changed
            If UseTag Then
               cnbnW = CNL2(II).tag
            Else
               cnbnW = CNL2(II).net
            End If
            ' Only the first list-2 net with this name or tag is compared; the Exit For below ends
            ' the search.
            If cnname = cnbnW Then
               CNL1(I).Cnet = "EX"
               CNL2(II).Cnet = "EX"
               Ccnt = CNL1(I).Comp.GetUpperBound(0)
               CCcnt = CNL2(II).Comp.GetUpperBound(0)
               If UseTag Then
                  If Not CNL2(II).tag = CNL2(II).net Then
                     AddcnbnE("Net """ & CNL2(II).tag & """ in Netlist 1 is Equivalant to " & CNL2(II).net & " in Netlist 2" & vbCrLf, cnbnE)
                  End If
               End If
               'if Ccnt <> CCcnt then count error for nets
               If Not Ccnt = CCcnt Then
                  AddcnbnE("Component Count Error for """ & cnname & """  " & Format(Ccnt, "") & " <> " & Format(CCcnt, "") & vbCrLf, cnbnE)
               End If
               'then each comp in the list
               For III As Integer = 0 To CNL1(I).Comp.GetUpperBound(0) - 1
                  c1name = CNL1(I).Comp(III).name 'R1.1 R3.1  some net
                  compname = Vars.DBA.GetComponentType(CNL1(I).Comp(III).name)  ' R1 R3
                  c1pin = CNL1(I).Comp(III).pin
                  For IV As Integer = 0 To CNL2(II).Comp.GetUpperBound(0) - 1
                     'first find a comp on list 2
                     If CNL2(II).Comp(IV).Cname = "" Then
                        ' Only list-2 nodes not yet claimed are considered, so each is paired at
                        ' most once. An exact name is tried before a type match.
                        c2name = CNL2(II).Comp(IV).name 'R1.1 R3.1  some net
                        n2name = Vars.DBA.GetComponentType(CNL2(II).Comp(IV).name)  ' R1 R3
                        c2pin = CNL2(II).Comp(IV).pin
                        'Next check comp names
                        If c1name = c2name Then
                           ' PinCnt is the net-1 Comp upper bound minus one. Comp keeps a spare
                           ' slot, so a net holding 3 entries passes 2. Blank entries for rows
                           ' without a component are counted in that total.
                           If CkCompPin(c1pin, c2pin, I, II, III, IV, c1name, c2name, cnname, cnbnW, cnbnE, CNL1(I).Comp.GetUpperBound(0) - 1) Then
                              CNL1(I).Comp(III).Cname = "EX"
                              CNL2(II).Comp(IV).Cname = "EX"
                              Exit For 'we are done
                           End If
                        End If
                        ' The type match pairs nodes whose names differ and marks them "EQ".
                        If compname = n2name Then
                           If CkCompPin(c1pin, c2pin, I, II, III, IV, compname, n2name, cnname, cnbnW, cnbnE, CNL1(I).Comp.GetUpperBound(0) - 1) Then
                              CNL1(I).Comp(III).Cname = "EQ"
                              CNL2(II).Comp(IV).Cname = "EQ"
                              Exit For 'we are done
                           End If
                        End If
                     End If
                  Next IV
               Next III
               'check for single node R?.1
               For V As Integer = 0 To CNL1(I).Comp.GetUpperBound(0) - 1
                  ' Nodes still unmarked here found no partner in the matched net and are each
                  ' reported.
                  If CNL1(I).Comp(V).Cname = "" Then
                     'we are a single node
                     n1name = Vars.DBA.GetComponentType(CNL1(I).Comp(V).name)
                     c1pin = CNL1(I).Comp(V).pin
                     n1Error = CNL1(I).net
                     AddcnbnE("Node """ & n1name & "." & c1pin & """ in Netlist 1 """ & n1Error & """ not found in Netlist 2" & vbCrLf, cnbnE)
                  End If
               Next V

               For VI As Integer = 0 To CNL2(II).Comp.GetUpperBound(0) - 1
                  If CNL2(II).Comp(VI).Cname = "" Then
                     'we are a single node
                     n2name = Vars.DBA.GetComponentType(CNL2(II).Comp(VI).name)
                     c2pin = CNL2(II).Comp(VI).pin
                     n2Error = CNL2(II).net
                     AddcnbnE("Node """ & n2name & "." & c2pin & """ in Netlist 2 """ & n2Error & """ not found in Netlist 1" & vbCrLf, cnbnE)
                  End If
               Next VI
               Exit For
            End If
         Next II
      Next I
      ' The heading is added only when at least one message was stored.
      If Not cnbnE = "" Then
         cnbnE = "Net Errors:" & vbCrLf & cnbnE & vbCrLf
      End If
   End Sub
   ''' <summary>
   ''' Pairs nodes by exact component name and reports unpaired nodes and unpaired nets on both
   ''' sides.
   ''' </summary>
   Private Sub CmpNetsByNetNameComp(ByRef cnbnE As String, ByRef NetResults As String, ByVal UseTag As Boolean)
      Dim Ccnt As Integer = 0
      Dim CCcnt As Integer = 0
      Dim cnbnW As String = ""
      Dim cnname As String = ""
      Dim c1ref As String = ""
      Dim c2ref As String = ""
      Dim c1pin As String = ""
      Dim c2pin As String = ""
      Dim compname As String = ""
      Dim c1name As String = ""
      Dim c2name As String = ""
      Dim n1name As String = ""
      Dim n2name As String = ""
      ' Loop 1
      For I As Integer = 0 To CNL1.GetUpperBound(0) - 1
         'loop 2
         cnname = CNL1(I).net
         For II As Integer = 0 To CNL2.GetUpperBound(0) - 1
            'okay we need to check net name and comp and pin
            'also need to check tags and if not = to net then
            'report net name in net list 2 has been changed
            If UseTag Then
               cnbnW = CNL2(II).tag
            Else
               cnbnW = CNL2(II).net
            End If
            If cnname = cnbnW Then
               CNL1(I).Cnet = "EX"
               CNL2(II).Cnet = "EX"
               Ccnt = CNL1(I).Comp.GetUpperBound(0)
               CCcnt = CNL2(II).Comp.GetUpperBound(0)
               If UseTag Then
                  If Not CNL2(II).tag = CNL2(II).net Then
                     AddcnbnE("Net """ & CNL2(II).tag & """ in Netlist 1 is Equivalant to " & CNL2(II).net & " in Netlist 2" & vbCrLf, cnbnE)
                  End If
               End If
               'if Ccnt <> CCcnt then count error for nets
               If Not Ccnt = CCcnt Then
                  AddcnbnE("Component Count Error for """ & cnname & """  " & Format(Ccnt, "") & " <> " & Format(CCcnt, "") & vbCrLf, cnbnE)
               End If
               'then each comp in the list
               For III As Integer = 0 To Ccnt - 1
                  c1name = CNL1(I).Comp(III).name
                  c1pin = CNL1(I).Comp(III).pin
                  For IV As Integer = 0 To CCcnt - 1
                     'first find a comp on list 2
                     c2name = CNL2(II).Comp(IV).name
                     c2pin = CNL2(II).Comp(IV).pin
                     If CNL2(II).Comp(IV).Cname = "" Then
                        If c1name = c2name Then
                           ' Cname is set before the pin test. A list-2 node with the same
                           ' component name but a different pin is therefore claimed even if its
                           ' pin is rejected, and later list-1 nodes are not offered it. Unpaired
                           ' list-2 nodes are found below by Cpin, not Cname.
                           CNL1(I).Comp(III).Cname = "EX"
                           CNL2(II).Comp(IV).Cname = "EX"
                           If CkCompPin(c1pin, c2pin, I, II, III, IV, c1name, c2name, cnname, cnbnW, cnbnE, CNL1(I).Comp.GetUpperBound(0) - 1) Then GoTo NC 'we are done
                        End If
                     End If
                  Next IV
                  ' Reached only when no list-2 node in this net passed both the name and the pin
                  ' test.
                  AddcnbnE("Node """ & c1name & "." & c1pin & """ in Netlist 1 """ & cnname & """ not found in Netlist 2" & vbCrLf, cnbnE)
NC:
               Next III
               For V As Integer = 0 To CCcnt - 1
                  ' Cpin stays empty unless CkCompPin accepted the pair. This catches list-2 nodes
                  ' that were never paired, including those whose Cname was set by a name-only
                  ' match.
                  If CNL2(II).Comp(V).Cpin = "" Then
                     AddcnbnE("Node """ & CNL2(II).Comp(V).name & "." & CNL2(II).Comp(V).pin & """ in Netlist 2 """ & cnbnW & """ not found in Netlist 1" & vbCrLf, cnbnE)
                  End If
               Next V
               ' Skips the "not found" message for a net that was matched.
               GoTo NN
            End If
         Next II
         AddcnbnE("Netlist 1 """ & CNL1(I).net & """ not found in Netlist 2" & vbCrLf, cnbnE)
         NetResults = ""
NN:
      Next I
      'output summary of nets as well
      For VI As Integer = 0 To CNL2.GetUpperBound(0) - 1
         ' Cnet is still empty only when no list-1 net matched this one. CNL2 was just rebuilt by
         ' ChkNets or ChkXNets, so marks start empty on every run.
         If CNL2(VI).Cnet = "" Then
            AddcnbnE("Netlist 2 """ & CNL2(VI).net & """ not found in Netlist 1" & vbCrLf, cnbnE)
            NetResults = ""
         End If
      Next VI
      If Not cnbnE = "" Then
         cnbnE = "Net Errors:" & vbCrLf & cnbnE & vbCrLf
      End If
   End Sub
   Private Sub AddcnbnE(ByVal tl As String, ByRef cnbnE As String)
      NErrCnt += 1
      ' Every error is counted, but only the first 10 or 100 are kept, depending on the report
      ' option. With ReportAll, all are kept.
      If Report10 And NErrCnt > 10 Then
      ElseIf Report100 And NErrCnt > 100 Then
      Else
         cnbnE &= tl
      End If
   End Sub
   ''' <summary>
   ''' Same capping rule for component errors, using CErrCnt.
   ''' </summary>
   Private Sub AddCerror(ByVal tl As String, ByRef Cerrors As String)
      CErrCnt += 1
      If Report10 And CErrCnt > 10 Then
      ElseIf Report100 And CErrCnt > 100 Then
      Else
         Cerrors &= tl
      End If
   End Sub
   Private Sub CkTypePin(ByRef ARA() As nl, ByVal net As String, ByVal typ As String, ByVal pin As String)

      'loop 1
      For I As Integer = 0 To ARA.GetUpperBound(0) - 1
         'loop 2
         If ARA(I).net = net Then
            'loop 3
            For II As Integer = 0 To ARA(I).Comp.GetUpperBound(0) - 1
               'check each comp and pin for a match
               If ARA(I).Comp(II).Cname = "" Then
                  If Vars.DBA.GetComponentType(ARA(I).Comp(II).name) = typ And ARA(I).Comp(II).pin = pin Then
                     ARA(I).Comp(II).Cname = "EQ"
                     Exit Sub 'we are done
                  End If
               End If
            Next II
         End If
      Next I
   End Sub
   ''' <summary>
   ''' Marks the pair CNL1(x).Comp(z1) / CNL2(y).Comp(z2) and returns True when the pins are
   ''' accepted. With CkPin on, or PinCnt other than 2, only identical pins are accepted. With CkPin
   ''' off and PinCnt = 2, any pin pair is accepted as "EQ" and logged. The first unclaimed list-2
   ''' node that passed the name or type test is then taken whatever its pin.
   ''' </summary>
   Private Function CkCompPin(ByVal cp1 As String, ByVal cp2 As String, ByVal x As Integer, ByVal y As Integer, ByVal z1 As Integer, ByVal z2 As Integer, ByVal cn1 As String, ByVal cn2 As String, ByVal n1 As String, ByVal n2 As String, ByRef cnbnE As String, ByVal PinCnt As Integer) As Boolean
      'cp1 = component 1 pin
      'cp2 = component 2 pin
      'x = net list 1 loop count
      'y = net list 2 loop count
      'z1 = comp 1 loop count 
      'z2 = comp 2 loop count
      'cn1 component 1 type
      'cn2 component 2 type
      'n1 net 1 
      'n2 net 2
      If CkPin Or Not PinCnt = 2 Then
         If cp1 = cp2 Then
            CNL1(x).Comp(z1).Cpin = "EX"
            CNL2(y).Comp(z2).Cpin = "EX"
            Return True 'we are done
         End If
      Else
         If cp1 = cp2 Then
            CNL1(x).Comp(z1).Cpin = "EX"
            CNL2(y).Comp(z2).Cpin = "EX"
            Return True 'we are done
         End If
         'if we get here then we have an equiv and no exact
         CNL1(x).Comp(z1).Cpin = "EQ"
         CNL2(y).Comp(z2).Cpin = "EQ"
         AddcnbnE("Node """ & cn1 & "." & cp1 & """ in Netlist 1 """ & n1 & """ is equivalent to Netlist 2 """ & cn2 & "." & cp2 & """" & vbCrLf, cnbnE)
         Return True

      End If
      Return False

   End Function
   Private Function GetNetName(ByVal name As String, ByVal pin As String, ByVal ARA() As nl) As String
      'loop 1
      For I As Integer = 0 To ARA.GetUpperBound(0) - 1
         'loop 2
         For II As Integer = 0 To ARA(I).Comp.GetUpperBound(0) - 1
            If ARA(I).Comp(II).name = name And ARA(I).Comp(II).pin = pin Then
               Return ARA(I).net
            End If
         Next II
      Next I
      Return ""
   End Function

   ''' <summary>
   ''' Rebuilds CNL1 and CNL2 grouped by net name. Also fills node totals, empty nets and
   ''' single-node nets for both lists, plus the net report sections.
   ''' </summary>
   Private Sub ChkNets(ByRef Nerrors As String, ByRef Nlst1 As String, ByRef Nlst2 As String, ByRef Nodes1 As Integer, ByRef Nodes2 As Integer, ByRef snn1() As String, ByRef snn2() As String, ByRef en1() As String, ByRef en2() As String)
      Dim cnet As String = ""
      Dim LN As Integer
      Dim nee As Integer
      Dim cnt2 As Integer = 0
      Dim nt As Integer = 0
      ReDim CNL1(0), CNL2(0)
      ReDim CNL1(0).Comp(0), CNL2(0).Comp(0)
      Dim enn As Integer = 0
      Dim nnn As Integer = 0
      '
      ' Sort Net List 1 by net name
      ' save to SNL1
      ' Then make array items foreach net ans list comp and pin
      ' do same with net list 2 array
      ' add check to see if pins are correct.
      ' report netnames, count, nodes and nodes matched
      ' and each node name.  flag in addition to the normal
      ' names read as net1, unconnected nets, net count, pins total
      ' and pins connected in list 2
      ' Sort Net List 1 by net name
      ' save to SNL1
      ' Then make array items foreach net ans list comp and pin
      ' check to see if pins are correct.
      ' report netnames, count, nodes and nodes matched
      ' and each node name.  flag in addition to the normal
      ' names read as net1, unconnected nets, net count, pins total
      ' and pins connected in list 2

      Vars.DBA.SortNets("Net,Comp,Pin", Vars.DBA.CNets1)
      ' Rows are grouped on Net, which relies on SortNets having put each net's rows together. A
      ' net is flushed to en1 or snn1 only when the next net starts, so the last net is handled
      ' after the loop.
      For I As Integer = 0 To Vars.DBA.SortedNets.GetUpperBound(0) - 1
         If Not cnet = Vars.DBA.SortedNets(I).Net Then
            If Not cnet = "" Then
               ' nee counts rows with both a component and a pin. A net with 0 such rows is listed
               ' as empty; one with 1 is listed as single-node.
               If nee = 0 Then
                  en1(en1.GetUpperBound(0)) = cnet
                  ReDim Preserve en1(en1.GetUpperBound(0) + 1)
               End If
               If nee = 1 Then
                  snn1(snn1.GetUpperBound(0)) = cnet
                  ReDim Preserve snn1(snn1.GetUpperBound(0) + 1)
               End If
               ' The next net takes the new last slot. CNL1 starts with one slot from the ReDim
               ' above, so the first net lands in index 0.
               ReDim Preserve CNL1(CNL1.GetUpperBound(0) + 1)
            End If
            nee = 0
            LN = CNL1.GetUpperBound(0)
            ' A new net gets slot 0 for this row and slot 1 as a spare. Later rows fill the spare
            ' and grow the array, so Comp's upper bound equals the net's row count, blank rows
            ' included.
            ReDim Preserve CNL1(LN).Comp(1)
            CNL1(LN).net = Vars.DBA.SortedNets(I).Net
            If Not Vars.DBA.SortedNets(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets) = "" Then
               CNL1(LN).Comp(0).name = Vars.DBA.SortedNets(I).Component
               CNL1(LN).Comp(0).pin = PinNo(I, Vars.DBA.SortedNets)
               Nodes1 += 1
               nee += 1
            Else
               CNL1(LN).Comp(0).name = ""
               CNL1(LN).Comp(0).pin = ""
            End If
            cnet = Vars.DBA.SortedNets(I).Net
         Else
            ' nt is the spare slot left by the previous row.
            nt = CNL1(LN).Comp.GetUpperBound(0)
            If Not Vars.DBA.SortedNets(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets) = "" Then
               CNL1(LN).Comp(nt).name = Vars.DBA.SortedNets(I).Component
               CNL1(LN).Comp(nt).pin = PinNo(I, Vars.DBA.SortedNets)
               Nodes1 += 1
               nee += 1
            Else
               CNL1(LN).Comp(nt).name = ""
               CNL1(LN).Comp(nt).pin = ""
            End If
            ReDim Preserve CNL1(LN).Comp(nt + 1)
         End If
         ' cnt2 ends as the longest net name length; 2 is added later for padding. For example, 5
         ' becomes 7.
         If Len(cnet) > cnt2 Then cnt2 = Len(cnet)
      Next I
      If nee = 0 Then
         en1(en1.GetUpperBound(0)) = cnet
         ReDim Preserve en1(en1.GetUpperBound(0) + 1)
      End If
      If nee = 1 Then
         snn1(snn1.GetUpperBound(0)) = cnet
         ReDim Preserve snn1(snn1.GetUpperBound(0) + 1)
      End If
      ' Adds the trailing spare slot that every loop over CNL1 stops short of.
      ReDim Preserve CNL1(CNL1.GetUpperBound(0) + 1)

      ' repeat for list 2
      nee = 0
      cnet = ""
      Vars.DBA.SortNets("Net,Comp,Pin", Vars.DBA.CNets2)
      For I As Integer = 0 To Vars.DBA.SortedNets.GetUpperBound(0) - 1
         If Not cnet = Vars.DBA.SortedNets(I).Net Then
            If Not cnet = "" Then
               If nnn = 0 Then
                  en2(en2.GetUpperBound(0)) = cnet
                  ReDim Preserve en2(en2.GetUpperBound(0) + 1)
               End If
               If nnn = 1 Then
                  snn2(snn2.GetUpperBound(0)) = cnet
                  ReDim Preserve snn2(snn2.GetUpperBound(0) + 1)
               End If
               ReDim Preserve CNL2(CNL2.GetUpperBound(0) + 1)
            End If
            nnn = 0
            LN = CNL2.GetUpperBound(0)
            ReDim Preserve CNL2(LN).Comp(1)
            CNL2(LN).net = Vars.DBA.SortedNets(I).Net
            If Not Vars.DBA.SortedNets(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets) = "" Then
               CNL2(LN).Comp(0).name = Vars.DBA.SortedNets(I).Component
               CNL2(LN).Comp(0).pin = PinNo(I, Vars.DBA.SortedNets)
               Nodes2 += 1
               nnn += 1
            Else
               CNL2(LN).Comp(0).name = ""
               CNL2(LN).Comp(0).pin = ""
            End If
            cnet = Vars.DBA.SortedNets(I).Net
         Else
            nt = CNL2(LN).Comp.GetUpperBound(0)
            If Not Vars.DBA.SortedNets(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets) = "" Then
               CNL2(LN).Comp(nt).name = Vars.DBA.SortedNets(I).Component
               CNL2(LN).Comp(nt).pin = PinNo(I, Vars.DBA.SortedNets)
               Nodes2 += 1
               nnn += 1
            Else
               CNL2(LN).Comp(nt).name = ""
               CNL2(LN).Comp(nt).pin = ""
            End If
            ReDim Preserve CNL2(LN).Comp(nt + 1)
         End If
         If Len(cnet) > cnt2 Then cnt2 = Len(cnet)
      Next I
      If nnn = 0 Then
         en2(en2.GetUpperBound(0)) = cnet
         ReDim Preserve en2(en2.GetUpperBound(0) + 1)
      End If
      If nnn = 1 Then
         snn2(snn2.GetUpperBound(0)) = cnet
         ReDim Preserve snn2(snn2.GetUpperBound(0) + 1)
      End If
      ReDim Preserve CNL2(CNL2.GetUpperBound(0) + 1)
      ' so now we have a bunch of arrays lets just put them in a list
      cnt2 += 2
      Nlst1 = "Net List 1:" & vbCrLf
      Nlst1 &= Vars.WTF.PadRight("Name", cnt2) & "   Nodes" & vbCrLf
      For I As Integer = 0 To CNL1.GetUpperBound(0) - 1
         nee = 0
         For II As Integer = 0 To CNL1(I).Comp.GetUpperBound(0) - 1
            ' The node column counts only entries with a component name, not blank rows.
            If Not CNL1(I).Comp(II).name = "" Then nee += 1
         Next II
         Nlst1 &= Vars.WTF.PadRight(CNL1(I).net, cnt2) & Vars.WTF.PadLeft(Format(nee, ""), 8) & vbCrLf
      Next I
      Nlst1 &= vbCrLf
      Nlst2 = "Net List 2:" & vbCrLf
      Nlst2 &= Vars.WTF.PadRight("Name", cnt2) & "   Nodes" & vbCrLf
      For III As Integer = 0 To CNL2.GetUpperBound(0) - 1
         nee = 0
         For IV As Integer = 0 To CNL2(III).Comp.GetUpperBound(0) - 1
            If Not CNL2(III).Comp(IV).name = "" Then nee += 1
         Next IV
         Nlst2 &= Vars.WTF.PadRight(CNL2(III).net, cnt2) & Vars.WTF.PadLeft(Format(nee, ""), 8) & vbCrLf
      Next III
   End Sub
   ''' <summary>
   ''' Works like ChkNets, except list-2 rows are first tagged with list-1 net names and ordered by
   ''' tag.
   ''' </summary>
   Private Sub ChkXNets(ByRef Nerrors As String, ByRef Nlst1 As String, ByRef Nlst2 As String, ByRef Nodes1 As Integer, ByRef Nodes2 As Integer, ByRef snn1() As String, ByRef snn2() As String, ByRef en1() As String, ByRef en2() As String, ByRef cnbnE As String)
      Dim cnet As String = ""
      Dim LN As Integer
      Dim nee As Integer
      Dim cnt2 As Integer = 0
      Dim nt As Integer = 0
      ReDim CNL1(0), CNL2(0)
      ReDim CNL1(0).Comp(0), CNL2(0).Comp(0)
      Dim enn As Integer = 0
      Dim nnn As Integer = 0
      '
      ' Sort Net List 1 by net name
      ' save to SNL1
      ' Then make array items foreach net ans list comp and pin
      ' do same with net list 2 array
      ' add check to see if pins are correct.
      ' report netnames, count, nodes and nodes matched
      ' and each node name.  flag in addition to the normal
      ' names read as net1, unconnected nets, net count, pins total
      ' and pins connected in list 2
      ' Sort Net List 1 by net name
      ' save to SNL1
      ' Then make array items foreach net ans list comp and pin
      ' check to see if pins are correct.
      ' report netnames, count, nodes and nodes matched
      ' and each node name.  flag in addition to the normal
      ' names read as net1, unconnected nets, net count, pins total
      ' and pins connected in list 2
      'this routine sores nets by tag and checks for connectivity
      GetTags(cnbnE)
      Vars.DBA.SortNets("Net,Comp,Pin", Vars.DBA.CNets1)
      ' SortNets always writes to SortedNets, so list 1 must be copied out before list 2 is sorted
      ' over it. The copy is sized to the same upper bound so CopyTo fits.
      ReDim Vars.DBA.SortedNets1(Vars.DBA.SortedNets.GetUpperBound(0))
      Vars.DBA.SortedNets.CopyTo(Vars.DBA.SortedNets1, 0)
      ' List 2 is ordered by tag so its rows follow list-1 net names. Grouping below still breaks
      ' on Net.
      Vars.DBA.SortNets("tag,Comp,Pin", Vars.DBA.CNets2)
      ReDim Vars.DBA.SortedNets2(Vars.DBA.SortedNets.GetUpperBound(0))
      Vars.DBA.SortedNets.CopyTo(Vars.DBA.SortedNets2, 0)
      For I As Integer = 0 To Vars.DBA.SortedNets1.GetUpperBound(0) - 1
         If Not cnet = Vars.DBA.SortedNets1(I).Net Then
            If Not cnet = "" Then
               If nee = 0 Then
                  en1(en1.GetUpperBound(0)) = cnet
                  ReDim Preserve en1(en1.GetUpperBound(0) + 1)
               End If
               If nee = 1 Then
                  snn1(snn1.GetUpperBound(0)) = cnet
                  ReDim Preserve snn1(snn1.GetUpperBound(0) + 1)
               End If
               ReDim Preserve CNL1(CNL1.GetUpperBound(0) + 1)
            End If
            nee = 0
            LN = CNL1.GetUpperBound(0)
            ReDim Preserve CNL1(LN).Comp(1)
            CNL1(LN).net = Vars.DBA.SortedNets1(I).Net
            If Not Vars.DBA.SortedNets1(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets1) = "" Then
               CNL1(LN).Comp(0).name = Vars.DBA.SortedNets1(I).Component
               CNL1(LN).Comp(0).pin = PinNo(I, Vars.DBA.SortedNets1)
               Nodes1 += 1
               nee += 1
            Else
               CNL1(LN).Comp(0).name = ""
               CNL1(LN).Comp(0).pin = ""
            End If
            cnet = Vars.DBA.SortedNets1(I).Net
         Else
            nt = CNL1(LN).Comp.GetUpperBound(0)
            If Not Vars.DBA.SortedNets1(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets1) = "" Then
               CNL1(LN).Comp(nt).name = Vars.DBA.SortedNets1(I).Component
               CNL1(LN).Comp(nt).pin = PinNo(I, Vars.DBA.SortedNets1)
               Nodes1 += 1
               nee += 1
            Else
               CNL1(LN).Comp(nt).name = ""
               CNL1(LN).Comp(nt).pin = ""
            End If
            ReDim Preserve CNL1(LN).Comp(nt + 1)
         End If
         If Len(cnet) > cnt2 Then cnt2 = Len(cnet)
      Next I
      If nee = 0 Then
         en1(en1.GetUpperBound(0)) = cnet
         ReDim Preserve en1(en1.GetUpperBound(0) + 1)
      End If
      If nee = 1 Then
         snn1(snn1.GetUpperBound(0)) = cnet
         ReDim Preserve snn1(snn1.GetUpperBound(0) + 1)
      End If
      ReDim Preserve CNL1(CNL1.GetUpperBound(0) + 1)

      ' repeat for list 2
      nee = 0
      cnet = ""
      For I As Integer = 0 To Vars.DBA.SortedNets2.GetUpperBound(0) - 1
         If Not cnet = Vars.DBA.SortedNets2(I).Net Then
            If Not cnet = "" Then
               If nnn = 0 Then
                  en2(en2.GetUpperBound(0)) = cnet
                  ReDim Preserve en2(en2.GetUpperBound(0) + 1)
               End If
               If nnn = 1 Then
                  snn2(snn2.GetUpperBound(0)) = cnet
                  ReDim Preserve snn2(snn2.GetUpperBound(0) + 1)
               End If
               ReDim Preserve CNL2(CNL2.GetUpperBound(0) + 1)
            End If
            nnn = 0
            LN = CNL2.GetUpperBound(0)
            ReDim Preserve CNL2(LN).Comp(1)
            CNL2(LN).net = Vars.DBA.SortedNets2(I).Net
            ' A group's tag is taken from its first row only.
            CNL2(LN).tag = Vars.DBA.SortedNets2(I).tag
            If Not Vars.DBA.SortedNets2(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets2) = "" Then
               CNL2(LN).Comp(0).name = Vars.DBA.SortedNets2(I).Component
               CNL2(LN).Comp(0).pin = PinNo(I, Vars.DBA.SortedNets2)
               Nodes2 += 1
               nnn += 1
            Else
               CNL2(LN).Comp(0).name = ""
               CNL2(LN).Comp(0).pin = ""
            End If
            cnet = Vars.DBA.SortedNets2(I).Net
         Else
            nt = CNL2(LN).Comp.GetUpperBound(0)
            If Not Vars.DBA.SortedNets2(I).Component = "" And Not PinNo(I, Vars.DBA.SortedNets2) = "" Then
               CNL2(LN).Comp(nt).name = Vars.DBA.SortedNets2(I).Component
               CNL2(LN).Comp(nt).pin = PinNo(I, Vars.DBA.SortedNets2)
               Nodes2 += 1
               nnn += 1
            Else
               CNL2(LN).Comp(nt).name = ""
               CNL2(LN).Comp(nt).pin = ""
            End If
            ReDim Preserve CNL2(LN).Comp(nt + 1)
         End If
         If Len(cnet) > cnt2 Then cnt2 = Len(cnet)
      Next I
      If nnn = 0 Then
         en2(en2.GetUpperBound(0)) = cnet
         ReDim Preserve en2(en2.GetUpperBound(0) + 1)
      End If
      If nnn = 1 Then
         snn2(snn2.GetUpperBound(0)) = cnet
         ReDim Preserve snn2(snn2.GetUpperBound(0) + 1)
      End If
      ReDim Preserve CNL2(CNL2.GetUpperBound(0) + 1)
      ' so now we have a bunch of arrays lets just put them in a list
      cnt2 += 2
      Nlst1 = "Net List 1:" & vbCrLf
      Nlst1 &= Vars.WTF.PadRight("Name", cnt2) & "   Nodes" & vbCrLf
      For I As Integer = 0 To CNL1.GetUpperBound(0) - 1
         nee = 0
         For II As Integer = 0 To CNL1(I).Comp.GetUpperBound(0) - 1
            If Not CNL1(I).Comp(II).name = "" Then nee += 1
         Next II
         Nlst1 &= Vars.WTF.PadRight(CNL1(I).net, cnt2) & Vars.WTF.PadLeft(Format(nee, ""), 8) & vbCrLf
      Next I
      Nlst1 &= vbCrLf
      Nlst2 = "Net List 2:" & vbCrLf
      Nlst2 &= Vars.WTF.PadRight("Name", cnt2) & "   Nodes" & vbCrLf
      For III As Integer = 0 To CNL2.GetUpperBound(0) - 1
         nee = 0
         For IV As Integer = 0 To CNL2(III).Comp.GetUpperBound(0) - 1
            If Not CNL2(III).Comp(IV).name = "" Then nee += 1
         Next IV
         Nlst2 &= Vars.WTF.PadRight(CNL2(III).net, cnt2) & Vars.WTF.PadLeft(Format(nee, ""), 8) & vbCrLf
      Next III
   End Sub
   Private Sub GetTags(ByRef cnbnE As String)
      Dim cnbnR As String = ""
      Dim cnbnW As String = ""
      Dim c1 As String = ""
      Dim p1 As String = ""
      Dim c2 As String = ""
      Dim p2 As String = ""
      ' Tags from a previous run must be cleared first, because the assignments below only fill
      ' empty tags.
      For O As Integer = 0 To Vars.DBA.CNets2.GetUpperBound(0) - 1
         Vars.DBA.CNets2(O).tag = ""
      Next O
      ' For each list-1 row, the first untagged list-2 row with the same component and pin takes
      ' the list-1 net name as its tag. List-2 rows can then be matched against list-1 net names.
      For I As Integer = 0 To Vars.DBA.CNets1.GetUpperBound(0) - 1
         'loop 2
         For II As Integer = 0 To Vars.DBA.CNets2.GetUpperBound(0) - 1
            'make sure both net and comp are equal
            If Vars.DBA.CNets1(I).Component = Vars.DBA.CNets2(II).Component Then
               'And pin  then replace tag
               If Vars.DBA.CNets1(I).Pin = Vars.DBA.CNets2(II).Pin Then
                  ' Each list-2 row takes at most one tag. An already tagged row is passed over,
                  ' and the search goes on to the next row with the same component and pin.
                  If Vars.DBA.CNets2(II).tag = "" Then
                     Vars.DBA.CNets2(II).tag = Vars.DBA.CNets1(I).Net
                     Exit For
                  End If
               Else
                  'if we are not checking pins
                  If CkPin = False Then
                     'if we have a two pin device
                     If GetNodeCount(Vars.DBA.CNets1(I).Component) = 2 Then
                        ' With CkPin off, a pin mismatch still tags the row when GetNodeCount
                        ' gives 2, that is, when the component has two nodes in both lists. Rows
                        ' never tagged fall back to their own net name in the last loop.
                        If Vars.DBA.CNets2(II).tag = "" Then
                           Vars.DBA.CNets2(II).tag = Vars.DBA.CNets1(I).Net
                           Exit For
                        End If
                     End If
                  End If
               End If
            End If
         Next II
      Next I

      'now loop on net list 2 looking for tags = ""
      For II As Integer = 0 To Vars.DBA.CNets2.GetUpperBound(0) - 1
         'loop 2
         If Vars.DBA.CNets2(II).tag = "" Then Vars.DBA.CNets2(II).tag = Vars.DBA.CNets2(II).Net
      Next II

   End Sub
   ''' <summary>
   ''' Looks up the component's row count in both component lists.
   ''' </summary>
   Private Function GetNodeCount(ByVal comp As String) As Integer
      Dim C1 As Integer = 0
      Dim C2 As Integer = 0
      Dim nodecount As Integer = -1
      For I As Integer = 0 To CL1.GetUpperBound(0) - 1
         If CL1(I).comp = comp Then
            C1 = CL1(I).nodes
            Exit For
         End If
      Next
      For I As Integer = 0 To CL2.GetUpperBound(0) - 1
         If CL2(I).comp = comp Then
            C2 = CL2(I).nodes
            Exit For
         End If
      Next
      ' The count is returned only when both lists agree, otherwise -1. For example, 2 and 2 give
      ' 2, 2 and 3 give -1, and a component absent from both gives 0.
      If C1 = C2 Then nodecount = C1
      Return nodecount

   End Function
   Private Function PinNo(ByVal x As Integer, ByRef ARA() As DBArrays.DBArrays.Net) As String
      Dim PN As String = Vars.DBA.GetPin(x, ARA)
      Dim PNN As String = Vars.DBA.GetPinName(x, ARA)
      ' Prefers a numeric pin from GetPin, then a numeric GetPinName, and otherwise returns GetPin
      ' as is. IsNumeric("") is False, so an empty pin falls through. For example, "A" and "12"
      ' give "12".
      If IsNumeric(PN) Then
         Return PN
      ElseIf IsNumeric(PNN) Then
         Return PNN
      Else
         Return PN
      End If
   End Function
   ''' <summary>
   ''' Rebuilds CL1, CL2, CTL1 and CTL2 from scratch, compares the two type tables, and returns the
   ''' type and component report sections.
   ''' </summary>
   Private Sub ChkComponents(ByRef Cerrors As String, ByRef nc1 As String, ByRef nc2 As String, ByRef Clst1 As String, ByRef Clst2 As String)

      'set up empty arrays
      ReDim CTL1(0), CTL2(0), CL1(0), CL2(0)
      '
      ' Sort Net List 1 by Comp
      Dim Ccnt As Integer = 0
      Dim t As String = ""
      Dim tt As String = ""
      Dim cnt As Integer = 0
      Dim ccnt1 As String = ""
      Dim ccnt2 As String = ""
      Dim txt As String = ""

      ' Sorting by Comp keeps all rows of one component adjacent, which the distinct-component
      ' count below depends on.
      Vars.DBA.SortNets("Comp", Vars.DBA.CNets1)
      For I As Integer = 0 To Vars.DBA.SortedNets.GetUpperBound(0) - 1
         ' Rows with neither a component nor a pin number are skipped. A row with only one of the
         ' two is still counted.
         If Vars.DBA.SortedNets(I).Component = "" And PinNo(I, Vars.DBA.SortedNets) = "" Then
            Continue For
         End If
         ccnt2 = ccnt1
         ccnt1 = Vars.DBA.SortedNets(I).Component
         'add to CL1
         For II As Integer = 0 To CL1.GetUpperBound(0) - 1
            If ccnt1 = CL1(II).comp Then
               CL1(II).nodes += 1
               GoTo FOUND
            End If
         Next II
         'add if not found
         CL1(CL1.GetUpperBound(0)).comp = ccnt1
         CL1(CL1.GetUpperBound(0)).nodes = 1
         If Len(ccnt1) > Ccnt Then Ccnt = Len(ccnt1)
         ReDim Preserve CL1(CL1.GetUpperBound(0) + 1)
FOUND:
         'then add to CTL1
         'first find component type
         t = Vars.DBA.GetComponentType(ccnt1)
         'is t in CTL1
         'if t = tt then add to exist
         For II As Integer = 0 To CTL1.GetUpperBound(0) - 1
            tt = CTL1(II).typ
            If t = tt Then
               CTL1(II).nodes += 1
               ' Since rows are in Comp order, a change from the previous row's component means a
               ' new component of this type. cnt counts distinct components and nodes counts rows.
               ' For example, three rows for two components of one type give cnt 2, nodes 3.
               If Not ccnt2 = "" And Not ccnt1 = ccnt2 Then CTL1(II).cnt += 1
               If Len(t) > cnt Then cnt = Len(t)
               GoTo NO
            End If
         Next II
         'if not add to list
         CTL1(CTL1.GetUpperBound(0)).typ = t
         'add to cnt
         CTL1(CTL1.GetUpperBound(0)).cnt = 1
         'add to nodes
         CTL1(CTL1.GetUpperBound(0)).nodes = 1
         If Len(t) > cnt Then cnt = Len(t)
         'resize list
         ReDim Preserve CTL1(CTL1.GetUpperBound(0) + 1)
NO:
      Next I
      'do the same for listing two
      Vars.DBA.SortNets("Comp", Vars.DBA.CNets2)
      For I As Integer = 0 To Vars.DBA.SortedNets.GetUpperBound(0) - 1
         If Vars.DBA.SortedNets(I).Component = "" And PinNo(I, Vars.DBA.SortedNets) = "" Then
            Continue For
         End If
         ccnt2 = ccnt1
         ccnt1 = Vars.DBA.SortedNets(I).Component
         'add to CL2
         For II As Integer = 0 To CL2.GetUpperBound(0) - 1
            If ccnt1 = CL2(II).comp Then
               CL2(II).nodes += 1
               GoTo FOUND2
            End If
         Next II
         'add if not found
         CL2(CL2.GetUpperBound(0)).comp = ccnt1
         CL2(CL2.GetUpperBound(0)).nodes = 1
         If Len(ccnt1) > Ccnt Then Ccnt = Len(ccnt1)
         ReDim Preserve CL2(CL2.GetUpperBound(0) + 1)
FOUND2:
         'then add to CTL2
         'first find component type
         t = Vars.DBA.GetComponentType(ccnt1)
         'is t in CTL2
         'if t = tt then add to exist
         For II As Integer = 0 To CTL2.GetUpperBound(0) - 1
            tt = CTL2(II).typ
            If t = tt Then
               CTL2(II).nodes += 1
               If Not ccnt2 = "" And Not ccnt1 = ccnt2 Then CTL2(II).cnt += 1
               If Len(t) > cnt Then cnt = Len(t)
               GoTo NO2
            End If
         Next II
         'if not add to list
         CTL2(CTL2.GetUpperBound(0)).typ = t
         'add to cnt
         CTL2(CTL2.GetUpperBound(0)).cnt = 1
         'add to nodes
         CTL2(CTL2.GetUpperBound(0)).nodes = 1
         If Len(t) > cnt Then cnt = Len(t)
         'resize list
         ReDim Preserve CTL2(CTL2.GetUpperBound(0) + 1)
NO2:
      Next I
      ' Column widths are the longest type and the longest component name across both lists, plus
      ' 2, so both tables line up. For example, a longest type of 4 characters gives a width of 6.
      cnt += 2
      Ccnt += 2
      'Put results in CTL

      If _LM.Visible Then _LM.Close()

      txt = Vars.WTF.PadRight("Type", cnt) & "Count Nodes" & vbCrLf
      'ok lets create a return list for both nets
      nc1 = "Component Type List 1:" & vbCrLf & txt
      nc2 = "Component Type List 2:" & vbCrLf & txt
      For I As Integer = 0 To CTL1.GetUpperBound(0) - 1
         nc1 &= Vars.WTF.PadRight(CTL1(I).typ, cnt) & Vars.WTF.PadLeft(Format(CTL1(I).cnt, ""), 5) & " " & Vars.WTF.PadLeft(Format(CTL1(I).nodes, ""), 5) & vbCrLf
      Next I
      nc1 &= vbCrLf
      For I As Integer = 0 To CTL2.GetUpperBound(0) - 1
         nc2 &= Vars.WTF.PadRight(CTL2(I).typ, cnt) & Vars.WTF.PadLeft(Format(CTL2(I).cnt, ""), 5) & " " & Vars.WTF.PadLeft(Format(CTL2(I).nodes, ""), 5) & vbCrLf
      Next I
      nc2 &= vbCrLf

      If Not CTL1.GetUpperBound(0) = CTL2.GetUpperBound(0) Then
         AddCerror("Component Type Count Mismatch : " & Format(CTL1.GetUpperBound(0), "") & " <> " & Format(CTL2.GetUpperBound(0), "") & vbCrLf, Cerrors)
      Else
         ' Entries are compared by index, and CTL lists are in order of first appearance. Both
         ' lists must hold the same types in the same order to pass.
         For I As Integer = 0 To CTL1.GetUpperBound(0) - 1
            If Not CTL1(I).typ = CTL2(I).typ Then
               AddCerror("Component Type Mismatch : """ & CTL1(I).typ & """ <> """ & CTL2(I).typ & """" & vbCrLf, Cerrors)
            Else
               If Not CTL1(I).cnt = CTL2(I).cnt Then
                  AddCerror("Component Count Mismatch : " & Vars.WTF.PadRight(CTL1(I).typ, cnt) & " " & Format(CTL1(I).cnt, "") & " <> " & Vars.WTF.PadRight(CTL2(I).typ, cnt) & " " & Format(CTL2(I).cnt, "") & vbCrLf, Cerrors)
               End If
               If Not CTL1(I).nodes = CTL2(I).nodes Then
                  AddCerror("Component Node Mismatch : " & Vars.WTF.PadRight(CTL1(I).typ, cnt) & " " & Format(CTL1(I).nodes, "") & " <> " & Vars.WTF.PadRight(CTL2(I).typ, cnt) & " " & Format(CTL2(I).nodes, "") & vbCrLf, Cerrors)
               End If
            End If
         Next I
      End If

      If Not Cerrors = "" Then Cerrors = "Component Errors:" & vbCrLf & Cerrors & vbCrLf

      'ok lets create a return list for both nets
      Clst1 = "Component List 1:" & vbCrLf & Vars.WTF.PadRight("Comp", Ccnt) & " Nodes" & vbCrLf
      For I As Integer = 0 To CL1.GetUpperBound(0) - 1
         Clst1 &= Vars.WTF.PadRight(CL1(I).comp, Ccnt) & " " & Vars.WTF.PadLeft(Format(CL1(I).nodes, ""), 5) & vbCrLf
      Next I
      Clst1 &= vbCrLf
      Clst2 = "Component List 2:" & vbCrLf & Vars.WTF.PadRight("Comp", Ccnt) & " Nodes" & vbCrLf
      For I As Integer = 0 To CL2.GetUpperBound(0) - 1
         Clst2 &= Vars.WTF.PadRight(CL2(I).comp, Ccnt) & " " & Vars.WTF.PadLeft(Format(CL2(I).nodes, ""), 5) & vbCrLf
      Next I
      Clst2 &= vbCrLf

   End Sub

   Public Sub UpdateEnables()
      ' An upper bound of 0 means only the spare slot. Compare is enabled only when both lists
      ' hold at least one type and one net row.
      If UBound(Vars.DBA.CTyp1) > 0 And UBound(Vars.DBA.CTyp2) > 0 And UBound(Vars.DBA.CNets1) > 0 And UBound(Vars.DBA.CNets2) > 0 Then
         DoCompare.Enabled = True
      Else
         DoCompare.Enabled = False
      End If

      ' The menu handlers set exactly one of the three flags; if several were True, the last check
      ' here would win.
      If Report10 Then
         DoReport10.Image = IL1.Images("Check")
         DoReport100.Image = IL1.Images("Blank")
         DoReportAll.Image = IL1.Images("Blank")
      End If
      If Report100 Then
         DoReport10.Image = IL1.Images("Blank")
         DoReport100.Image = IL1.Images("Check")
         DoReportAll.Image = IL1.Images("Blank")
      End If
      If ReportAll Then
         DoReport10.Image = IL1.Images("Blank")
         DoReport100.Image = IL1.Images("Blank")
         DoReportAll.Image = IL1.Images("Check")
      End If

      If ReportType Then
         DoReportType.Image = IL1.Images("Check")
      Else
         DoReportType.Image = IL1.Images("Blank")
      End If

      If ReportComponents Then
         DoReportComponents.Image = IL1.Images("Check")
      Else
         DoReportComponents.Image = IL1.Images("Blank")
      End If

      If ReportNets Then
         DoReportNets.Image = IL1.Images("Check")
      Else
         DoReportNets.Image = IL1.Images("Blank")
      End If

      If CkNetName Then
         DoNetName.Image = IL1.Images("Check")
      Else
         DoNetName.Image = IL1.Images("Blank")
      End If

      If CkCompName Then
         DoCompName.Image = IL1.Images("Check")
         DoCompType.Image = IL1.Images("Blank")
      Else
         DoCompName.Image = IL1.Images("Blank")
         DoCompType.Image = IL1.Images("Check")
      End If

      If CkPin Then
         DoPins.Image = IL1.Images("Check")
      Else
         DoPins.Image = IL1.Images("Blank")
      End If

   End Sub

   Private Sub DoClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoClear.Click
      DoDoClear()
   End Sub

   Public Sub DoDoClear()

      ' Each array is reset to a single spare slot, the empty state UpdateEnables tests for, so
      ' Compare becomes disabled.
      Vars.DBA.CTyp1 = New String(0) {}
      Vars.DBA.CTyp2 = New String(0) {}
      Vars.DBA.Nets1 = New DBArrays.DBArrays.Net(0) {}
      Vars.DBA.Nets2 = New DBArrays.DBArrays.Net(0) {}
      Vars.DBA.CNets1 = New DBArrays.DBArrays.Net(0) {}
      Vars.DBA.CNets2 = New DBArrays.DBArrays.Net(0) {}
      Net1.Items.Clear()
      Net2.Items.Clear()
      CompType1.Items.Clear()
      CompType2.Items.Clear()
      UpdateEnables()

   End Sub

   Private Sub DoNetName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoNetName.Click

      CkNetName = Not CkNetName
      UpdateEnables()

   End Sub

   Private Sub DoCompName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCompName.Click

      CkCompName = Not CkCompName
      UpdateEnables()

   End Sub

   Private Sub DoCompType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCompType.Click

      ' Both items toggle CkCompName, so Comp Ref and Comp Type act as a pair with exactly one
      ' checked.
      CkCompName = Not CkCompName
      UpdateEnables()

   End Sub

   Private Sub DoPins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoPins.Click

      CkPin = Not CkPin
      UpdateEnables()

   End Sub

   Private Sub DoReport10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoReport10.Click

      Report10 = True
      Report100 = False
      ReportAll = False
      UpdateEnables()

   End Sub

   Private Sub DoReport100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoReport100.Click

      Report10 = False
      Report100 = True
      ReportAll = False
      UpdateEnables()

   End Sub

   Private Sub DoReportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoReportAll.Click

      Report10 = False
      Report100 = False
      ReportAll = True
      UpdateEnables()

   End Sub

   Private Sub DoReportComponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoReportComponents.Click

      ReportComponents = Not ReportComponents
      UpdateEnables()

   End Sub

   Private Sub DoReportNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoReportNets.Click

      ReportNets = Not ReportNets
      UpdateEnables()

   End Sub

   Private Sub DoReportType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoReportType.Click

      ReportType = Not ReportType
      UpdateEnables()

   End Sub

   Private Sub DoImportCSVFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoImportCSVFile.Click
      _CSVInOut.ImportCSVFile()
   End Sub
End Class
